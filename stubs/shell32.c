/* Stand-in for Windows' shell32.dll, built as libshell32.so: ShellExecuteA, as config.vb
 * declares it (Long is 64-bit, strings are ANSI), prints the verb and the file it was asked to
 * open instead of opening it, and returns a success value as Windows does (above 32). */
#include <stdint.h>
#include <stdio.h>

int64_t ShellExecuteA(int64_t hwnd, const char *operation, const char *file,
                      const char *parameters, const char *directory, int64_t show)
{
    printf("%s %s\n", operation, file);
    fflush(stdout);
    return 42;
}
