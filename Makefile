# make test: builds FlipCorner, the stand-ins and the tests, and runs the tests under Xvfb with
# a new HOME, so that they use neither the user's settings nor the user's registry.
# make run: builds, then starts FlipCorner on the current display with the stand-ins.
STUBS = $(CURDIR)/stubs
RUNNER = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe

build:
	gcc -shared -fPIC -o stubs/libshell32.so stubs/shell32.c
	dotnet build tests -c Release

test: build
	home=$$(mktemp -d) && env -u XDG_DATA_HOME -u XDG_CONFIG_HOME HOME=$$home windir=$(STUBS)/windir LD_LIBRARY_PATH=$(STUBS) \
	  xvfb-run -a mono $(RUNNER) tests/bin/Release/net48/FlipCorner.Tests.dll -noappdomain -parallel none; \
	  rc=$$?; rm -rf $$home; exit $$rc

run: build
	windir=$(STUBS)/windir LD_LIBRARY_PATH=$(STUBS) mono src/bin/Release/net48/FlipCorner.exe

.PHONY: build test run
