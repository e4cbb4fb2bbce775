/* Stand-in for the two Windows DLLs the add-in calls, built as libshell32.so.
 * shell32.dll ShellExecuteA: prints the address it is asked to open, one line on standard output.
 * Kernel32.dll CreateActCtx (reached through the add-in's dllmap): reports failure, so the add-in
 * keeps visual-style theming off, as its own failure path allows. */
#include <stdio.h>

int ShellExecuteA(void *hwnd, const char *operation, const char *file, const char *parameters,
                  const char *directory, int show)
{
    printf("%s\n", file ? file : "");
    fflush(stdout);
    return 33; /* values above 32 mean success */
}

void *CreateActCtx(void *actctx)
{
    return (void *)-1; /* INVALID_HANDLE_VALUE */
}
