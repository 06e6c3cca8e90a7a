/* Stand-in for UNLHA32.dll (built as libUNLHA32.so, which Mono loads for Lib "UNLHA32.dll").
 * Only the functions that modVBCopySourceFiles1.vb calls; Unlha hands its command to the lha
 * program of Debian's jlha-utils package. */
#include <stdlib.h>
#include <string.h>
#include "runcmd.h"

static int running = 0;

unsigned short UnlhaGetVersion(void)
{
    return 1;
}

int UnlhaGetRunning(void)
{
    return running;
}

/* szCmdLine is "command archive [-switch...] [base_folder/] file...": an argument ending in a
 * path separator is the base folder, in which lha runs so that the stored paths are relative to
 * it; the switches (-d1 -jp1: keep dates, keep relative paths) are lha's own behaviour and are
 * dropped. hwnd, szOutput and dwSize are not used. Returns lha's exit code. */
int Unlha(int hwnd, const char *szCmdLine, char *szOutput, int dwSize)
{
    char *args[RUNCMD_MAXARGS], *argv[RUNCMD_MAXARGS + 1];
    char *buf = malloc(strlen(szCmdLine) + 1);
    const char *dir = NULL;
    int argc, i, n = 0, rc;
    size_t len;

    (void)hwnd; (void)szOutput; (void)dwSize;
    if (!buf)
        return -1;
    running = 1;
    argc = split_cmdline(szCmdLine, buf, args, RUNCMD_MAXARGS);
    argv[n++] = "lha";
    for (i = 0; i < argc; i++) {
        len = strlen(args[i]);
        if (i > 1 && args[i][0] == '-')
            continue;
        if (i > 1 && len > 0 && (args[i][len - 1] == '/' || args[i][len - 1] == '\\'))
            dir = args[i];
        else
            argv[n++] = args[i];
    }
    argv[n] = NULL;
    rc = run_program(argv, dir);
    running = 0;
    free(buf);
    return rc;
}
