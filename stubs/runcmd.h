/* Shared part of the stand-ins for 7-zip32.dll and UNLHA32.dll (see sevenzip.c, unlha.c):
 * splits a Windows-style command line and runs a Debian archiver program with it. */
#ifndef RUNCMD_H
#define RUNCMD_H

#define RUNCMD_MAXARGS 256

/* Splits cmdline at spaces and tabs outside double quotes; the quotes are removed.
 * buf receives the argument texts, argv points into it. Returns the number of arguments. */
int split_cmdline(const char *cmdline, char *buf, char **argv, int maxargs);

/* Runs argv[0] (searched on PATH) in folder dir (NULL: the current one) with its output
 * thrown away, and returns its exit code, or -1 when it could not be run. */
int run_program(char *const argv[], const char *dir);

#endif
