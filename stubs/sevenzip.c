/* Stand-in for 7-zip32.dll (built as lib7-zip32.so, which Mono loads for Lib "7-zip32.dll").
 * Only the functions that modVBCopySourceFiles1.vb calls; SevenZip hands its command line to
 * the 7z program of Debian's p7zip-full package. */
#include <stdlib.h>
#include <string.h>
#include "runcmd.h"

static int running = 0;

unsigned short SevenZipGetVersion(void)
{
    return 1;
}

int SevenZipGetRunning(void)
{
    return running;
}

/* hwnd, szOutput and dwSize are not used: 7z's messages go nowhere. Returns 7z's exit code. */
int SevenZip(int hwnd, const char *szCmdLine, char *szOutput, int dwSize)
{
    char *argv[RUNCMD_MAXARGS];
    char *buf = malloc(strlen(szCmdLine) + 1);
    int rc;

    (void)hwnd; (void)szOutput; (void)dwSize;
    if (!buf)
        return -1;
    running = 1;
    argv[0] = "7z";
    split_cmdline(szCmdLine, buf, argv + 1, RUNCMD_MAXARGS - 1);
    rc = run_program(argv, NULL);
    running = 0;
    free(buf);
    return rc;
}
