/*
 * Stand-in for coredll.dll, the Windows CE system library that src/modMain.vb calls. The phone is
 * a device these machines lack; this library does the same work on the host, built to
 * libcoredll.so beside the program (App.config maps the name). Only the called functions are here.
 */
#include <spawn.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <sys/wait.h>
#include <time.h>

#define MAX_ARGS 64
#define MAX_HANDLES 64
#define WAIT_OBJECT_0 0
#define WAIT_FAILED (-1)

extern char **environ;

/* The children whose process handles are open; CloseHandle frees a slot. */
static pid_t open_processes[MAX_HANDLES];

typedef struct {
    intptr_t hProcess;
    intptr_t hThread;
    int32_t dwProcessId;
    int32_t dwThreadId;
} PROCESS_INFORMATION;

/* Milliseconds from a monotonic clock. */
int32_t GetTickCount(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (int32_t)(now.tv_sec * 1000 + now.tv_nsec / 1000000);
}

/* Starts imageName, looked up on PATH, with the words of cmdLine as its arguments; a word in
 * double quotes may hold spaces. The child's id stands for both its process handle and its id.
 * Returns 0 when it can't be started. */
int32_t CreateProcess(const char *imageName, const char *cmdLine, void *processAttributes,
                      void *threadAttributes, int32_t inheritHandles, int32_t creationFlags,
                      void *environment, void *currentDir, void *si, PROCESS_INFORMATION *pi)
{
    char words[4096];
    char *argv[MAX_ARGS + 2];
    int argc = 0;
    pid_t pid;

    argv[argc++] = (char *)imageName;
    snprintf(words, sizeof words, "%s", cmdLine ? cmdLine : "");
    for (char *p = words; argc <= MAX_ARGS;) {
        while (*p == ' ' || *p == '\t')
            p++;
        if (!*p)
            break;
        int quoted = *p == '"';
        p += quoted;
        argv[argc++] = p;
        while (*p && (quoted ? *p != '"' : *p != ' ' && *p != '\t'))
            p++;
        if (*p)
            *p++ = '\0';
    }
    argv[argc] = NULL;

    if (posix_spawnp(&pid, imageName, NULL, NULL, argv, environ) != 0)
        return 0;
    for (int slot = 0; slot < MAX_HANDLES; slot++)
        if (!open_processes[slot]) {
            open_processes[slot] = pid;
            break;
        }
    pi->hProcess = pid;
    pi->hThread = 0;
    pi->dwProcessId = pid;
    pi->dwThreadId = 0;
    return 1;
}

static pid_t *find_handle(intptr_t handle)
{
    if (!handle)
        return NULL;
    for (int slot = 0; slot < MAX_HANDLES; slot++)
        if (open_processes[slot] == (pid_t)handle)
            return &open_processes[slot];
    return NULL;
}

/* Waits for the child whose open handle is given to end; a closed handle fails. */
int32_t WaitForSingleObject(intptr_t handle, int32_t milliseconds)
{
    int status;
    if (!find_handle(handle))
        return WAIT_FAILED;
    return waitpid((pid_t)handle, &status, 0) == (pid_t)handle ? WAIT_OBJECT_0 : WAIT_FAILED;
}

/* Closes an open process handle; returns 0 for any other. */
int32_t CloseHandle(intptr_t handle)
{
    pid_t *open = find_handle(handle);
    if (!open)
        return 0;
    *open = 0;
    return 1;
}

/* The device's reset: says what it was asked for. */
int32_t SetSystemPowerState(const uint16_t *state, int32_t flags, int32_t options)
{
    fprintf(stderr, "SetSystemPowerState: %s, flags 0x%x, options 0x%x\n",
            state ? "named state" : "no named state", (unsigned)flags, (unsigned)options);
    return 0;
}
