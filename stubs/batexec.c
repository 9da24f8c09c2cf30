/*
 * Stand-in for Windows running a batch file, loaded with LD_PRELOAD. Mono's Process.Start runs a
 * file only when access(path, X_OK) passes, and then with execve, which cannot run a batch file.
 * Here access(…, X_OK) passes for any existing *.bat, and execve of a *.bat runs the stand-in
 * interpreter batch.sh (beside this library) on it instead. Every other call goes through as is.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <limits.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

static int is_bat(const char *path)
{
    size_t n = path ? strlen(path) : 0;
    return n > 4 && strcasecmp(path + n - 4, ".bat") == 0;
}

int access(const char *path, int mode)
{
    static int (*real_access)(const char *, int);
    if (!real_access)
        real_access = (int (*)(const char *, int))dlsym(RTLD_NEXT, "access");
    if (is_bat(path) && (mode & X_OK))
        return real_access(path, (mode & ~X_OK) | R_OK);
    return real_access(path, mode);
}

int execve(const char *path, char *const argv[], char *const envp[])
{
    static int (*real_execve)(const char *, char *const[], char *const[]);
    Dl_info self;
    char interpreter[PATH_MAX];
    char *slash;
    if (!real_execve)
        real_execve = (int (*)(const char *, char *const[], char *const[]))dlsym(RTLD_NEXT, "execve");
    if (is_bat(path) && dladdr((void *)execve, &self) && self.dli_fname) {
        snprintf(interpreter, sizeof interpreter, "%s", self.dli_fname);
        slash = strrchr(interpreter, '/');
        snprintf(slash ? slash + 1 : interpreter,
                 sizeof interpreter - (slash ? (size_t)(slash + 1 - interpreter) : 0), "batch.sh");
        char *const args[] = {"/bin/bash", interpreter, (char *)path, NULL};
        return real_execve("/bin/bash", args, envp);
    }
    return real_execve(path, argv, envp);
}
