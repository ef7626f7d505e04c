/* Stand-in for Windows' shell32.dll, built as libshell32.so: ShellExecuteA, as config.vb
 * declares it (a handle, ANSI strings, an int show command), prints the verb and the file it was
 * asked to open instead of opening it, and returns a success value as Windows does (above 32). */
#include <stdint.h>
#include <stdio.h>

intptr_t ShellExecuteA(intptr_t hwnd, const char *operation, const char *file,
                       const char *parameters, const char *directory, int show)
{
    printf("%s %s\n", operation, file);
    fflush(stdout);
    return 42;
}
