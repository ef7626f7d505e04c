# make test: builds FlipCorner, the stand-ins and the tests, and runs the tests under Xvfb with
# a new HOME, so that they use neither the user's settings nor the user's registry. The verdict
# is the results file's: Mono was once seen to crash in its timer thread at exit after a full pass.
# make run: builds, then starts FlipCorner on the current display with the stand-ins.
STUBS = $(CURDIR)/stubs
RUNNER = $(HOME)/.nuget/packages/xunit.runner.console/2.9.3/tools/net48/xunit.console.exe

build:
	gcc -shared -fPIC -o stubs/libshell32.so stubs/shell32.c
	dotnet build tests -c Release

test: build
	home=$$(mktemp -d) && env -u XDG_DATA_HOME -u XDG_CONFIG_HOME HOME=$$home windir=$(STUBS)/windir LD_LIBRARY_PATH=$(STUBS) \
	  xvfb-run -a mono $(RUNNER) tests/bin/Release/net48/FlipCorner.Tests.dll -noappdomain -parallel none \
	    -xml $$home/results.xml; \
	  rc=$$?; if [ $$rc -ne 0 ] && grep -q 'failed="0" skipped="[0-9]*" time="[^"]*" errors="0"' $$home/results.xml; \
	  then echo "All tests passed; Mono failed only while shutting the runner down."; rc=0; fi; \
	  rm -rf $$home; exit $$rc

run: build
	windir=$(STUBS)/windir LD_LIBRARY_PATH=$(STUBS) mono src/bin/Release/net48/FlipCorner.exe

.PHONY: build test run
