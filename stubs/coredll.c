/*
 * Stand-in for Windows CE's coredll.dll: the kernel calls ENVI CS makes, written for Linux.
 * Named events are FIFOs in the working folder (the keypad writes its key codes there),
 * processes are forked programs, and serial ports are the COM2/COM11 links to the device
 * stand-in's pseudo-terminals. Port handles are plain file descriptors, so FastCom1 can use
 * them too; event and process handles live in ranges of their own.
 */
#define _GNU_SOURCE
#include <errno.h>
#include <fcntl.h>
#include <poll.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <sys/wait.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

#define WAIT_OBJECT_0 0
#define WAIT_TIMEOUT 0x102
#define EVENT_BASE 0x10000
#define PROCESS_BASE 0x20000
#define MAX_HANDLES 256
#define MAX_FDS 1024

typedef struct {
    short wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds;
} SYSTEMTIME;

typedef struct {
    intptr_t hProcess, hThread;
    int dwProcessId, dwThreadId;
} PROCESS_INFORMATION;

typedef struct {
    int used, readFd, writeFd, len, data;
    char buf[256];
} EVENT;

static EVENT events[MAX_HANDLES];
static pid_t processes[MAX_HANDLES];
static int readTimeout[MAX_FDS];
static pthread_mutex_t tableLock = PTHREAD_MUTEX_INITIALIZER;

static long long nowMs(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (long long)ts.tv_sec * 1000 + ts.tv_nsec / 1000000;
}

int GetTickCount(void) { return (int)(unsigned int)nowMs(); }

int GetLastError(void) { return errno; }

int GetLocalTime(SYSTEMTIME *t)
{
    struct timespec ts;
    struct tm tm;
    clock_gettime(CLOCK_REALTIME, &ts);
    localtime_r(&ts.tv_sec, &tm);
    t->wYear = tm.tm_year + 1900; t->wMonth = tm.tm_mon + 1; t->wDayOfWeek = tm.tm_wday;
    t->wDay = tm.tm_mday; t->wHour = tm.tm_hour; t->wMinute = tm.tm_min; t->wSecond = tm.tm_sec;
    t->wMilliseconds = ts.tv_nsec / 1000000;
    return 1;
}

/* Turns a CE path into a host path: "\Windows\Control.exe" becomes "/Windows/Control.exe". */
static void hostPath(const char *ce, char *out, size_t size)
{
    size_t i;
    for (i = 0; ce[i] && i + 1 < size; i++) out[i] = ce[i] == '\\' ? '/' : ce[i];
    out[i] = 0;
}

/* ---- named events: a FIFO of that name in the working folder ---- */

intptr_t CreateEvent(int security, int manualReset, int initialState, const char *name)
{
    int i;
    pthread_mutex_lock(&tableLock);
    for (i = 0; i < MAX_HANDLES && events[i].used; i++) ;
    if (i < MAX_HANDLES) events[i].used = 1;
    pthread_mutex_unlock(&tableLock);
    if (i == MAX_HANDLES) return 0;
    events[i].len = events[i].data = 0;
    events[i].readFd = events[i].writeFd = -1;
    if (name && *name) {
        mkfifo(name, 0666);
        events[i].readFd = open(name, O_RDONLY | O_NONBLOCK);
        /* our own writer keeps the FIFO from reporting end-of-file between presses */
        events[i].writeFd = open(name, O_WRONLY | O_NONBLOCK);
    }
    return EVENT_BASE + i;
}

static EVENT *eventOf(int h)
{
    if (h < EVENT_BASE || h >= EVENT_BASE + MAX_HANDLES || !events[h - EVENT_BASE].used) return NULL;
    return &events[h - EVENT_BASE];
}

/* Takes one line that holds a number out of the event's buffer; 1 if there was one. */
static int takeLine(EVENT *ev)
{
    char *nl;
    while ((nl = memchr(ev->buf, '\n', ev->len)) != NULL) {
        char *end;
        long value;
        *nl = 0;
        value = strtol(ev->buf, &end, 10);
        int found = end != ev->buf;
        ev->len -= (int)(nl + 1 - ev->buf);
        memmove(ev->buf, nl + 1, ev->len);
        if (found) { ev->data = (int)value; return 1; }
    }
    if (ev->len == (int)sizeof(ev->buf)) ev->len = 0;
    return 0;
}

static int waitEvent(EVENT *ev, int ms)
{
    long long deadline = nowMs() + (ms < 0 ? 0 : ms);
    for (;;) {
        if (takeLine(ev)) return WAIT_OBJECT_0;
        long long left = ms < 0 ? -1 : deadline - nowMs();
        if (ms >= 0 && left < 0) left = 0;
        if (ev->readFd < 0) return WAIT_TIMEOUT;
        struct pollfd p = { ev->readFd, POLLIN, 0 };
        if (poll(&p, 1, (int)left) <= 0) {
            if (ms >= 0) return WAIT_TIMEOUT;
            continue;
        }
        int n = read(ev->readFd, ev->buf + ev->len, sizeof(ev->buf) - ev->len);
        if (n > 0) ev->len += n;
    }
}

int GetEventData(int h)
{
    EVENT *ev = eventOf(h);
    return ev ? ev->data : 0;
}

/* ---- processes ---- */

int CreateProcess(const char *image, const char *cmdLine, void *pa, void *ta, int inherit, int flags,
                  void *env, void *dir, unsigned char *startupInfo, PROCESS_INFORMATION *pi)
{
    char path[1024];
    int i;
    hostPath(image, path, sizeof path);
    if (access(path, X_OK) != 0) return 0;
    pthread_mutex_lock(&tableLock);
    for (i = 0; i < MAX_HANDLES && processes[i]; i++) ;
    if (i < MAX_HANDLES) processes[i] = -1;
    pthread_mutex_unlock(&tableLock);
    if (i == MAX_HANDLES) return 0;
    pid_t pid = fork();
    if (pid < 0) { processes[i] = 0; return 0; }
    if (pid == 0) {
        execl(path, path, (char *)NULL);
        _exit(127);
    }
    processes[i] = pid;
    if (pi) {
        pi->hProcess = PROCESS_BASE + i;
        pi->hThread = 0;
        pi->dwProcessId = pi->dwThreadId = pid;
    }
    return 1;
}

static int waitProcess(int i, int ms)
{
    long long deadline = nowMs() + ms;
    int status;
    for (;;) {
        pid_t r = waitpid(processes[i], &status, ms < 0 ? 0 : WNOHANG);
        if (r == processes[i] || (r < 0 && errno == ECHILD)) { processes[i] = 0; return WAIT_OBJECT_0; }
        if (ms >= 0 && nowMs() >= deadline) return WAIT_TIMEOUT;
        if (ms >= 0) usleep(10000);
    }
}

int WaitForSingleObject(int h, int ms)
{
    EVENT *ev = eventOf(h);
    if (ev) return waitEvent(ev, ms);
    if (h >= PROCESS_BASE && h < PROCESS_BASE + MAX_HANDLES) {
        if (!processes[h - PROCESS_BASE]) return WAIT_OBJECT_0;
        return waitProcess(h - PROCESS_BASE, ms);
    }
    return WAIT_TIMEOUT;
}

int CloseHandle(int h)
{
    EVENT *ev = eventOf(h);
    if (ev) {
        if (ev->readFd >= 0) close(ev->readFd);
        if (ev->writeFd >= 0) close(ev->writeFd);
        ev->used = 0;
        return 1;
    }
    if (h >= PROCESS_BASE && h < PROCESS_BASE + MAX_HANDLES) return 1;
    if (h <= 0 || h >= MAX_FDS) return h == 0;
    readTimeout[h] = 0;
    return close(h) == 0;
}

/* ---- serial ports: "COM2:" and "\$device\COM11" are the files COM2 and COM11 here ---- */

int CreateFile(const char *name, int access, int share, int security, int disposition, int flags, int templ)
{
    char path[256];
    const char *base = strrchr(name, '\\');
    base = base ? base + 1 : name;
    snprintf(path, sizeof path, "%s", base);
    size_t len = strlen(path);
    if (len && path[len - 1] == ':') path[len - 1] = 0;
    int fd = open(path, O_RDWR | O_NOCTTY);
    if (fd < 0 || fd >= MAX_FDS) { if (fd >= 0) close(fd); return -1; }
    struct termios t;
    if (tcgetattr(fd, &t) == 0) {
        cfmakeraw(&t);
        tcsetattr(fd, TCSANOW, &t);
    }
    readTimeout[fd] = 0;
    return fd;
}

static speed_t speedOf(int baud)
{
    switch (baud) {
    case 110: return B110; case 300: return B300; case 600: return B600; case 1200: return B1200;
    case 2400: return B2400; case 4800: return B4800; case 9600: return B9600;
    case 38400: return B38400; case 57600: return B57600; case 115200: return B115200;
    default: return B19200;
    }
}

static int baudOf(speed_t s)
{
    switch (s) {
    case B110: return 110; case B300: return 300; case B600: return 600; case B1200: return 1200;
    case B2400: return 2400; case B4800: return 4800; case B9600: return 9600;
    case B38400: return 38400; case B57600: return 57600; case B115200: return 115200;
    default: return 19200;
    }
}

/* The DCB as Comm.vb hands it: its flags are bit fields of one DWORD. */
typedef struct {
    int DCBlength, BaudRate, flags;
    short wReserved, XonLim, XoffLim;
    unsigned char ByteSize, Parity, StopBits;
    char XonChar, XoffChar, ErrorChar, EofChar, EvtChar;
    short wReserved1;
} DCB;

/* Takes the rate, 5 to 8 data bits, parity 0-4 (none, odd, even, mark, space) and stop bits 0-2
   (1, 1.5, 2); as the driver does, it refuses other values, 1.5 stop bits with 6 to 8 data bits
   and 2 stop bits with 5, and then leaves the port as it was. */
int SetCommState(int h, DCB *dcb)
{
    static const tcflag_t sizes[] = { CS5, CS6, CS7, CS8 };
    static const tcflag_t parities[] = { 0, PARENB | PARODD, PARENB, PARENB | CMSPAR | PARODD, PARENB | CMSPAR };
    struct termios t;
    if (dcb->ByteSize < 5 || dcb->ByteSize > 8 || dcb->Parity > 4 || dcb->StopBits > 2 ||
        (dcb->StopBits == 1 && dcb->ByteSize != 5) || (dcb->StopBits == 2 && dcb->ByteSize == 5)) {
        errno = EINVAL;
        return 0;
    }
    if (tcgetattr(h, &t) != 0) return 0;
    cfsetispeed(&t, speedOf(dcb->BaudRate));
    cfsetospeed(&t, speedOf(dcb->BaudRate));
    t.c_cflag &= ~(CSIZE | CSTOPB | PARENB | PARODD | CMSPAR);
    t.c_cflag |= sizes[dcb->ByteSize - 5] | parities[dcb->Parity] | (dcb->StopBits ? CSTOPB : 0);
    return tcsetattr(h, TCSANOW, &t) == 0;
}

int GetCommState(int h, DCB *dcb)
{
    struct termios t;
    if (tcgetattr(h, &t) != 0) return 0;
    dcb->BaudRate = baudOf(cfgetospeed(&t));
    dcb->ByteSize = (t.c_cflag & CSIZE) == CS5 ? 5 : (t.c_cflag & CSIZE) == CS6 ? 6 : (t.c_cflag & CSIZE) == CS7 ? 7 : 8;
    dcb->StopBits = !(t.c_cflag & CSTOPB) ? 0 : dcb->ByteSize == 5 ? 1 : 2;
    dcb->Parity = !(t.c_cflag & PARENB) ? 0 : (t.c_cflag & CMSPAR) ? ((t.c_cflag & PARODD) ? 3 : 4) : ((t.c_cflag & PARODD) ? 1 : 2);
    return 1;
}

/* COMMTIMEOUTS: the third Int32 is ReadTotalTimeoutConstant. */
int SetCommTimeouts(int h, int *timeouts)
{
    if (h <= 0 || h >= MAX_FDS) return 0;
    readTimeout[h] = timeouts[2];
    return 1;
}

int SetupComm(int h, int inQueue, int outQueue) { return h > 0; }

int PurgeComm(int h, int flags)
{
    if ((flags & 12) == 12) return tcflush(h, TCIOFLUSH) == 0;
    if (flags & 8) return tcflush(h, TCIFLUSH) == 0;
    if (flags & 4) return tcflush(h, TCOFLUSH) == 0;
    return 1;
}

int ReadFile(int h, unsigned char *buf, int count, int *read_, void *overlapped)
{
    int got = 0;
    long long deadline = nowMs() + (h > 0 && h < MAX_FDS ? readTimeout[h] : 0);
    while (got < count) {
        long long left = deadline - nowMs();
        struct pollfd p = { h, POLLIN, 0 };
        int r = poll(&p, 1, left > 0 ? (int)left : 0);
        if (r < 0 && errno == EINTR) continue;
        if (r < 0 || (r > 0 && (p.revents & POLLNVAL))) { *read_ = got; return 0; }
        if (r == 0) break;
        int n = read(h, buf + got, count - got);
        if (n < 0 && errno != EAGAIN && errno != EINTR) { *read_ = got; return 0; }
        if (n > 0) got += n;
        if (n == 0) break;
    }
    *read_ = got;
    return 1;
}

/* Without an OVERLAPPED the caller must give the place for the count written, or nothing is sent. */
int WriteFile(int h, const unsigned char *buf, int count, int *written, void *overlapped)
{
    int done = 0;
    if (!written && !overlapped) { errno = EINVAL; return 0; }
    while (done < count) {
        int n = write(h, buf + done, count - done);
        if (n < 0) { if (errno == EINTR || errno == EAGAIN) continue; if (written) *written = done; return 0; }
        done += n;
    }
    if (written) *written = done;
    return 1;
}
