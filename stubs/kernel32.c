/* Stand-in for the five kernel32.dll calls that melravo.miDll makes for the serial port
 * (CreateFile, SetCommTimeouts, ReadFile, WriteFile, CloseHandle), for Mono on Linux:
 * melravo.dll.config maps kernel32.dll to this library. A handle is a file descriptor. */
#include <errno.h>
#include <fcntl.h>
#include <poll.h>
#include <stdint.h>
#include <string.h>
#include <termios.h>
#include <time.h>
#include <unistd.h>

typedef struct {
    int32_t ReadIntervalTimeout, ReadTotalTimeoutMultiplier, ReadTotalTimeoutConstant,
            WriteTotalTimeoutMultiplier, WriteTotalTimeoutConstant;
} COMMTIMEOUTS;

#define MAX_HANDLES 256
static COMMTIMEOUTS timeouts[MAX_HANDLES];

static long now_ms(void) {
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec * 1000L + t.tv_nsec / 1000000L;
}

/* Opens the path after the "\\.\" prefix raw and empty, like a COM port; -1 (INVALID_HANDLE_VALUE) on failure. */
intptr_t CreateFile(const char *name, uint32_t access, int32_t share, int32_t sec, int32_t disposition,
                    int32_t flags, int32_t templ) {
    if (strncmp(name, "\\\\.\\", 4) == 0) name += 4;
    int fd = open(name, O_RDWR | O_NOCTTY);
    if (fd < 0 || fd >= MAX_HANDLES) { if (fd >= 0) close(fd); return -1; }
    struct termios tio;
    if (tcgetattr(fd, &tio) == 0) { cfmakeraw(&tio); tcsetattr(fd, TCSANOW, &tio); }
    tcflush(fd, TCIOFLUSH); /* a port opens with empty buffers */
    memset(&timeouts[fd], 0, sizeof(COMMTIMEOUTS));
    return fd;
}

int32_t SetCommTimeouts(intptr_t h, COMMTIMEOUTS *t) {
    if (h < 0 || h >= MAX_HANDLES) return 0;
    timeouts[h] = *t;
    return 1;
}

/* Waits for n bytes up to the total timeout (multiplier * n + constant; none set: until n came). */
int32_t ReadFile(intptr_t h, uint8_t *buf, int32_t n, int32_t *got, int32_t overlapped) {
    *got = 0;
    if (h < 0 || h >= MAX_HANDLES) return 0;
    COMMTIMEOUTS *t = &timeouts[h];
    long total = (long)t->ReadTotalTimeoutMultiplier * n + t->ReadTotalTimeoutConstant;
    long end = now_ms() + total;
    while (*got < n) {
        struct pollfd p = { (int)h, POLLIN, 0 };
        long left = end - now_ms();
        /* What has already come is taken even when the time is up. */
        int r = poll(&p, 1, total > 0 ? (left > 0 ? (int)left : 0) : -1);
        /* Mono's signals (its garbage collector's) interrupt waits: wait again. */
        if (r < 0 && errno == EINTR) continue;
        if (r < 0) return 0;
        if (r == 0) break;
        ssize_t k = read((int)h, buf + *got, n - *got);
        if (k < 0 && errno == EINTR) continue;
        if (k <= 0) return 0; /* 0: the device hung up, a failure as for a port that is gone */
        *got += (int32_t)k;
    }
    return 1;
}

int32_t WriteFile(intptr_t h, const uint8_t *buf, int32_t n, int32_t *written, int32_t overlapped) {
    *written = 0;
    while (*written < n) {
        ssize_t k = write((int)h, buf + *written, n - *written);
        if (k < 0 && errno == EINTR) continue;
        if (k <= 0) return 0;
        *written += (int32_t)k;
    }
    return 1;
}

int32_t CloseHandle(intptr_t h) {
    return close((int)h) == 0;
}
