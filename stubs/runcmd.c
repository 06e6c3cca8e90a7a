/* Shared part of the stand-ins for 7-zip32.dll and UNLHA32.dll: see runcmd.h. */
#include "runcmd.h"
#include <fcntl.h>
#include <sys/wait.h>
#include <unistd.h>

int split_cmdline(const char *cmdline, char *buf, char **argv, int maxargs)
{
    int argc = 0, quoted = 0, inarg = 0;
    const char *p;

    for (p = cmdline; *p; p++) {
        if (!quoted && (*p == ' ' || *p == '\t')) {
            if (inarg) {
                *buf++ = '\0';
                inarg = 0;
            }
            continue;
        }
        if (!inarg) {
            if (argc == maxargs - 1)
                break;
            argv[argc++] = buf;
            inarg = 1;
        }
        if (*p == '"')
            quoted = !quoted;
        else
            *buf++ = *p;
    }
    *buf = '\0';
    argv[argc] = 0;
    return argc;
}

int run_program(char *const argv[], const char *dir)
{
    int status, devnull;
    pid_t pid = fork();

    if (pid < 0)
        return -1;
    if (pid == 0) {
        devnull = open("/dev/null", O_RDWR);
        dup2(devnull, 0);
        dup2(devnull, 1);
        dup2(devnull, 2);
        if (dir && chdir(dir) != 0)
            _exit(127);
        execvp(argv[0], argv);
        _exit(127);
    }
    if (waitpid(pid, &status, 0) < 0 || !WIFEXITED(status))
        return -1;
    return WEXITSTATUS(status);
}
