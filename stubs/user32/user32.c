/*
 * Stand-in for the Windows desktop that WindowOrder2 drives through user32.dll: a plain desktop
 * of windows kept in a text file whose path the environment variable USER32_DESKTOP gives. One
 * window a line, fields separated by spaces, the title running to the end of the line:
 *
 *   handle process x y width height state visible foreground title
 *
 * state is normal, minimized or maximized; visible and foreground are 0 or 1. Only the functions
 * that the program calls are exported. ShowWindow and MoveWindow write the file back.
 * GetWindowThreadProcessId hands out the pid of a live process named as the window's process
 * (a copy of /bin/sh under that name), started on first use and ending with the calling program.
 */
#define _GNU_SOURCE
#include <fcntl.h>
#include <limits.h>
#include <signal.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <unistd.h>

#define MAX_WINDOWS 256
#define MAX_PROCESSES 32

typedef struct {
    long handle;
    char process[64];
    int x, y, width, height;
    char state[16];
    int visible, foreground;
    char title[512];
} window;

static window windows[MAX_WINDOWS];
static int window_count;

static struct {
    char name[64];
    pid_t pid;
} processes[MAX_PROCESSES];
static int process_count;
static char process_dir[PATH_MAX];

static void load(void)
{
    char line[1024];
    const char *path = getenv("USER32_DESKTOP");
    FILE *f = path ? fopen(path, "r") : NULL;

    window_count = 0;
    if (!f)
        return;
    while (window_count < MAX_WINDOWS && fgets(line, sizeof line, f)) {
        window *w = &windows[window_count];
        line[strcspn(line, "\r\n")] = '\0';
        if (sscanf(line, "%ld %63s %d %d %d %d %15s %d %d %511[^\n]", &w->handle, w->process,
                   &w->x, &w->y, &w->width, &w->height, w->state, &w->visible,
                   &w->foreground, w->title) == 10)
            window_count++;
    }
    fclose(f);
}

static void save(void)
{
    const char *path = getenv("USER32_DESKTOP");
    FILE *f = path ? fopen(path, "w") : NULL;

    if (!f)
        return;
    for (int i = 0; i < window_count; i++) {
        window *w = &windows[i];
        fprintf(f, "%ld %s %d %d %d %d %s %d %d %s\n", w->handle, w->process, w->x, w->y,
                w->width, w->height, w->state, w->visible, w->foreground, w->title);
    }
    fclose(f);
}

static window *find(intptr_t handle)
{
    load();
    for (int i = 0; i < window_count; i++)
        if (windows[i].handle == handle)
            return &windows[i];
    return NULL;
}

/* Copies /bin/sh to path, so that the process's executable bears the name that path ends in. */
static int make_executable(const char *path)
{
    char buf[65536];
    size_t n;
    FILE *in, *out;

    if (access(path, X_OK) == 0)
        return 0;
    in = fopen("/bin/sh", "rb");
    out = fopen(path, "wb");
    if (!in || !out) {
        if (in) fclose(in);
        if (out) fclose(out);
        return -1;
    }
    while ((n = fread(buf, 1, sizeof buf, in)) > 0)
        fwrite(buf, 1, n, out);
    fclose(in);
    fclose(out);
    return chmod(path, 0755);
}

static pid_t start_process(const char *name)
{
    char path[PATH_MAX], script[128], done;
    int fds[2];
    pid_t pid;

    if (!process_dir[0]) {
        const char *tmp = getenv("TMPDIR");
        snprintf(process_dir, sizeof process_dir, "%s/user32-XXXXXX", tmp ? tmp : "/tmp");
        if (!mkdtemp(process_dir)) {
            process_dir[0] = '\0';
            return 0;
        }
    }
    snprintf(path, sizeof path, "%s/%s", process_dir, name);
    if (make_executable(path) != 0 || pipe2(fds, O_CLOEXEC) != 0)
        return 0;
    /* The process lives as long as the program that asked for it. */
    snprintf(script, sizeof script, "while kill -0 %d 2>/dev/null; do sleep 1; done", (int)getpid());
    pid = fork();
    if (pid == 0) {
        int null = open("/dev/null", O_RDWR);
        close(fds[0]);
        dup2(null, 0), dup2(null, 1), dup2(null, 2);
        execl(path, name, "-c", script, (char *)NULL);
        _exit(127);
    }
    close(fds[1]);
    /* The pipe closes on exec: only then does the process bear its new name. */
    while (pid > 0 && read(fds[0], &done, 1) > 0)
        ;
    close(fds[0]);
    return pid > 0 ? pid : 0;
}

static pid_t process_id(const char *name)
{
    int i;

    for (i = 0; i < process_count; i++)
        if (strcmp(processes[i].name, name) == 0)
            break;
    if (i < process_count && kill(processes[i].pid, 0) == 0)
        return processes[i].pid;
    if (i == process_count) {
        if (process_count == MAX_PROCESSES)
            return 0;
        snprintf(processes[i].name, sizeof processes[i].name, "%s", name);
        process_count++;
    }
    processes[i].pid = start_process(name);
    return processes[i].pid;
}

int EnumWindows(int (*callback)(intptr_t, int), int lParam)
{
    long handles[MAX_WINDOWS];
    int count;

    load();
    count = window_count;
    for (int i = 0; i < count; i++)
        handles[i] = windows[i].handle;
    for (int i = 0; i < count; i++)
        if (!callback((intptr_t)handles[i], lParam))
            break;
    return 1;
}

int GetWindowText(intptr_t hWnd, char *lpString, int nMaxCount)
{
    window *w = find(hWnd);

    if (!w || nMaxCount <= 0)
        return 0;
    snprintf(lpString, nMaxCount, "%s", w->title);
    return (int)strlen(lpString);
}

long IsWindowVisible(intptr_t hWnd)
{
    window *w = find(hWnd);
    return w && w->visible;
}

long IsIconic(intptr_t hWnd)
{
    window *w = find(hWnd);
    return w && strcmp(w->state, "minimized") == 0;
}

long IsZoomed(intptr_t hWnd)
{
    window *w = find(hWnd);
    return w && strcmp(w->state, "maximized") == 0;
}

/* 1 restores, 2 minimizes, 3 maximizes; returns whether the window was visible before. */
long ShowWindow(intptr_t handle, int style)
{
    static const char *states[] = {"normal", "normal", "minimized", "maximized"};
    window *w = find(handle);

    if (!w)
        return 0;
    if (style >= 1 && style <= 3) {
        snprintf(w->state, sizeof w->state, "%s", states[style]);
        save();
    }
    return w->visible;
}

long MoveWindow(intptr_t hWnd, int X, int Y, int nWidth, int nHeight, int bRepaint)
{
    window *w = find(hWnd);

    (void)bRepaint;
    if (!w)
        return 0;
    w->x = X;
    w->y = Y;
    w->width = nWidth;
    w->height = nHeight;
    save();
    return 1;
}

intptr_t GetForegroundWindow(void)
{
    load();
    for (int i = 0; i < window_count; i++)
        if (windows[i].foreground)
            return (intptr_t)windows[i].handle;
    return 0;
}

int RegisterHotKey(intptr_t hWnd, int id, int fsModifier, int vk)
{
    (void)hWnd, (void)id, (void)fsModifier, (void)vk;
    return 1;
}

int UnregisterHotKey(intptr_t hWnd, int id)
{
    (void)hWnd, (void)id;
    return 1;
}

int GetWindowThreadProcessId(int hWnd, int *lpdwProcessID)
{
    window *w = find(hWnd);
    pid_t pid = w ? process_id(w->process) : 0;

    if (lpdwProcessID)
        *lpdwProcessID = (int)pid;
    return (int)pid;
}
