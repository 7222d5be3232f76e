/*
 * Stand-in for the Windows service control manager (the service functions of advapi32.dll)
 * so that the config tool's ServiceInstaller (020) can install, report, stop and remove the
 * service under Mono. Mono loads this file as libadvapi32.so from the program's folder.
 *
 * A service is a file <dir>/<name>.service (lines: display name, binary path, description,
 * account) in the folder $SCM_STANDIN_DIR (default /tmp/scm-standin). The service counts as
 * running while the process whose id is in <dir>/<name>.lock lives: that is the lock file of
 *     mono-service -l:<dir>/<name>.lock -n:<name> <binary path>
 * which starts it. Stopping sends that process SIGTERM (mono-service then stops the service).
 * Errors are reported through errno with the Windows error codes (GetLastWin32Error).
 */
#include <errno.h>
#include <signal.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

#define ERROR_INVALID_HANDLE 6
#define ERROR_SERVICE_NOT_ACTIVE 1062
#define ERROR_SERVICE_DOES_NOT_EXIST 1060
#define ERROR_SERVICE_EXISTS 1073
#define ERROR_INVALID_SERVICE_CONTROL 1052

#define SERVICE_CONTROL_STOP 1
#define SERVICE_STOPPED 1
#define SERVICE_STOP_PENDING 3
#define SERVICE_RUNNING 4
#define SERVICE_WIN32_OWN_PROCESS 0x10
#define SERVICE_ACCEPT_STOP 1
#define SERVICE_CONFIG_DESCRIPTION 1

typedef struct {
    unsigned int dwServiceType, dwCurrentState, dwControlsAccepted, dwWin32ExitCode,
        dwServiceSpecificExitCode, dwCheckPoint, dwWaitHint;
} SERVICE_STATUS;

typedef struct { char *lpDescription; } SERVICE_DESCRIPTIONA;

typedef struct { int isManager; char name[256]; } Handle;

static const char *dir(void) {
    const char *d = getenv("SCM_STANDIN_DIR");
    return d && *d ? d : "/tmp/scm-standin";
}

static void path(char *buf, size_t n, const char *name, const char *ext) {
    snprintf(buf, n, "%s/%s.%s", dir(), name, ext);
}

static int exists(const char *name) {
    char p[1024];
    struct stat st;
    path(p, sizeof p, name, "service");
    return stat(p, &st) == 0;
}

/* process id from the lock file of mono-service, 0 when the service doesn't run */
static pid_t running_pid(const char *name) {
    char p[1024];
    long pid = 0;
    path(p, sizeof p, name, "lock");
    FILE *f = fopen(p, "r");
    if (!f) return 0;
    if (fscanf(f, "%ld", &pid) != 1) pid = 0;
    fclose(f);
    if (pid <= 0 || kill((pid_t)pid, 0) != 0) return 0;
    return (pid_t)pid;
}

static Handle *new_handle(int isManager, const char *name) {
    Handle *h = calloc(1, sizeof(Handle));
    h->isManager = isManager;
    if (name) strncpy(h->name, name, sizeof h->name - 1);
    return h;
}

void *OpenSCManagerA(const char *machine, const char *database, unsigned int access) {
    mkdir(dir(), 0777);
    return new_handle(1, NULL);
}

void *CreateServiceA(void *scm, const char *name, const char *displayName, unsigned int access,
                     unsigned int type, unsigned int start, unsigned int error, const char *binary,
                     const char *group, void *tag, const char *dependencies, const char *account,
                     const char *password) {
    char p[1024];
    if (!scm || !name || !*name) { errno = ERROR_INVALID_HANDLE; return NULL; }
    if (exists(name)) { errno = ERROR_SERVICE_EXISTS; return NULL; }
    path(p, sizeof p, name, "service");
    FILE *f = fopen(p, "w");
    if (!f) return NULL;
    fprintf(f, "%s\n%s\n\n%s\n", displayName ? displayName : name, binary ? binary : "",
            account ? account : "LocalSystem");
    fclose(f);
    return new_handle(0, name);
}

/* SERVICE_CONFIG_DESCRIPTION: the description becomes the third line of the service file */
int ChangeServiceConfig2A(void *service, unsigned int level, void *info) {
    Handle *h = service;
    char p[1024], lines[4][1024] = {{0}};
    if (!h || h->isManager || !exists(h->name)) { errno = ERROR_INVALID_HANDLE; return 0; }
    if (level != SERVICE_CONFIG_DESCRIPTION || !info) return 1;
    const char *desc = ((SERVICE_DESCRIPTIONA *)info)->lpDescription;
    path(p, sizeof p, h->name, "service");
    FILE *f = fopen(p, "r");
    if (!f) return 0;
    for (int i = 0; i < 4 && fgets(lines[i], sizeof lines[i], f); i++) lines[i][strcspn(lines[i], "\n")] = 0;
    fclose(f);
    f = fopen(p, "w");
    if (!f) return 0;
    fprintf(f, "%s\n%s\n%s\n%s\n", lines[0], lines[1], desc ? desc : "", lines[3]);
    fclose(f);
    return 1;
}

void *OpenServiceA(void *scm, const char *name, unsigned int access) {
    if (!scm || !name) { errno = ERROR_INVALID_HANDLE; return NULL; }
    if (!exists(name)) { errno = ERROR_SERVICE_DOES_NOT_EXIST; return NULL; }
    return new_handle(0, name);
}

int QueryServiceStatus(void *service, SERVICE_STATUS *status) {
    Handle *h = service;
    if (!h || h->isManager || !status) { errno = ERROR_INVALID_HANDLE; return 0; }
    memset(status, 0, sizeof *status);
    status->dwServiceType = SERVICE_WIN32_OWN_PROCESS;
    status->dwCurrentState = running_pid(h->name) ? SERVICE_RUNNING : SERVICE_STOPPED;
    status->dwControlsAccepted = status->dwCurrentState == SERVICE_RUNNING ? SERVICE_ACCEPT_STOP : 0;
    return 1;
}

int ControlService(void *service, unsigned int control, SERVICE_STATUS *status) {
    Handle *h = service;
    if (!h || h->isManager) { errno = ERROR_INVALID_HANDLE; return 0; }
    if (control != SERVICE_CONTROL_STOP) { errno = ERROR_INVALID_SERVICE_CONTROL; return 0; }
    pid_t pid = running_pid(h->name);
    if (!pid) { errno = ERROR_SERVICE_NOT_ACTIVE; if (status) QueryServiceStatus(h, status); return 0; }
    kill(pid, SIGTERM);
    if (status) { QueryServiceStatus(h, status); status->dwCurrentState = SERVICE_STOP_PENDING; }
    return 1;
}

int DeleteService(void *service) {
    Handle *h = service;
    char p[1024];
    if (!h || h->isManager) { errno = ERROR_INVALID_HANDLE; return 0; }
    path(p, sizeof p, h->name, "service");
    if (unlink(p) != 0) { errno = ERROR_SERVICE_DOES_NOT_EXIST; return 0; }
    return 1;
}

int CloseServiceHandle(void *handle) {
    if (!handle) { errno = ERROR_INVALID_HANDLE; return 0; }
    free(handle);
    return 1;
}
