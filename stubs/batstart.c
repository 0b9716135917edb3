/* Stand-in for Windows starting a batch file (cmd.exe). Mono refuses to start extract.bat:
 * it has no run bit and is no program here. Loaded into Mono with LD_PRELOAD, this library
 * answers Mono's run-bit check for a file ending in .bat as for a readable file, and execs such
 * a file as `stubs/cmd <file>` (test.sh builds it with CMD set to that path).
 * It loads into every child too (sh, python3), and its calls may come before any constructor,
 * so it calls the kernel directly: there is no real function to look up, early or late. */
#define _GNU_SOURCE
#include <fcntl.h>
#include <string.h>
#include <strings.h>
#include <sys/syscall.h>
#include <unistd.h>

static int is_bat(const char *path)
{
    size_t n = path ? strlen(path) : 0;
    return n > 4 && strcasecmp(path + n - 4, ".bat") == 0;
}

int access(const char *path, int mode)
{
    if (is_bat(path) && (mode & X_OK))
        mode = R_OK;
    return syscall(SYS_faccessat, AT_FDCWD, path, mode);
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    if (is_bat(path)) {
        char *const cmd[] = { CMD, (char *)path, NULL };
        return syscall(SYS_execve, CMD, cmd, envp);
    }
    return syscall(SYS_execve, path, argv, envp);
}
