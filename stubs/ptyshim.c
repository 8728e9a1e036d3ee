/* Stands in for the modem lines (RTS, DTR, CTS, DSR, CD) of a real serial port.
 * A pseudo terminal has none, so Mono's SerialPort.Open fails on one with
 * "Inappropriate ioctl for device" (it reads and sets the lines with TIOCMGET,
 * TIOCMBIS/TIOCMBIC). Preloaded into Mono (LD_PRELOAD), this library passes every
 * ioctl on; only when a modem-line ioctl fails (ENOTTY or EINVAL, as on a pty) does it
 * answer itself from one remembered set of line bits. Real serial ports are unaffected.
 * Like a real serial port, a tty opened with O_NOCTTY (as Mono opens a serial port) starts
 * with an empty input queue: what the other end wrote while it was closed is dropped.
 * Build: gcc -shared -fPIC -o ptyshim.so ptyshim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <termios.h>
#include <unistd.h>

static int lines = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");

    int rc = real_ioctl(fd, request, arg);
    if (rc == 0 || (errno != ENOTTY && errno != EINVAL))
        return rc;

    int *bits = (int *)arg;
    switch (request) {
    case TIOCMGET: *bits = lines; return 0;
    case TIOCMSET: lines = *bits; return 0;
    case TIOCMBIS: lines |= *bits; return 0;
    case TIOCMBIC: lines &= ~*bits; return 0;
    default: return rc;
    }
}

int open(const char *path, int flags, ...)
{
    static int (*real_open)(const char *, int, ...);
    int mode = 0;
    if (flags & (O_CREAT | O_TMPFILE)) {
        va_list ap;
        va_start(ap, flags);
        mode = va_arg(ap, int);
        va_end(ap);
    }
    if (!real_open)
        real_open = (int (*)(const char *, int, ...))dlsym(RTLD_NEXT, "open");

    int fd = real_open(path, flags, mode);
    if (fd >= 0 && (flags & O_NOCTTY) && isatty(fd))
        tcflush(fd, TCIFLUSH);
    return fd;
}
