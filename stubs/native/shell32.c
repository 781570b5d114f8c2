/* Stand-in for the Windows shell32 function ShellExecuteA, which Mono on Linux lacks.
 * Built into libwinapi.so; the viewer's exe.config maps "shell32.dll" to it with a <dllmap>.
 * A program file is started with the parameters; any other file is handed to xdg-open.
 * The call does not wait. Returns a value above 32 on success, as ShellExecute does. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>
#include <sys/stat.h>
#include <sys/wait.h>

static char *unixpath(const char *p) {
    char *s = strdup(p ? p : "");
    for (char *c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

static char *quoted(const char *s) {
    char *q = malloc(strlen(s) * 4 + 3), *o = q;
    *o++ = '\'';
    for (; *s; s++) {
        if (*s == '\'') { memcpy(o, "'\\''", 4); o += 4; } else *o++ = *s;
    }
    *o++ = '\''; *o = 0;
    return q;
}

int ShellExecuteA(int hwnd, const char *operation, const char *file, const char *parameters,
                  const char *directory, int show) {
    (void)hwnd; (void)operation; (void)show;
    char *path = unixpath(file), *dir = directory ? unixpath(directory) : NULL;
    struct stat st;
    int found = stat(path, &st) == 0;
    int program = found && S_ISREG(st.st_mode) && access(path, X_OK) == 0;
    char *qpath = quoted(path);
    const char *args = parameters ? parameters : "";
    char *cmd = malloc(strlen(qpath) + strlen(args) + 32);
    if (program) sprintf(cmd, "exec %s %s", qpath, args);
    else sprintf(cmd, "exec xdg-open %s", qpath);
    int ret = found ? 42 : 2; /* 2 = ERROR_FILE_NOT_FOUND */
    if (found) {
        pid_t pid = fork();
        if (pid == 0) {
            if (fork() == 0) { /* grandchild: no zombie is left behind */
                if (dir && *dir && chdir(dir) != 0) _exit(127);
                execl("/bin/sh", "sh", "-c", cmd, (char *)NULL);
                _exit(127);
            }
            _exit(0);
        }
        if (pid < 0) ret = 8; /* SE_ERR_OOM */
        else waitpid(pid, NULL, 0);
    }
    free(cmd); free(qpath); free(path); free(dir);
    return ret;
}
