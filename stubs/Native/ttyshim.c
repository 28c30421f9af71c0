/* Stand-in for what a real serial port has and the unit stand-in's pseudo-terminal lacks.
   Loaded with LD_PRELOAD into mono, it lets Mono's SerialPort use the pty:
   - Mono sets DTR/RTS with TIOCM* ioctls, which fail on a pty ("Inappropriate ioctl for
     device"). Where the real ioctl fails with ENOTTY/EINVAL, these ioctls succeed instead:
     TIOCMGET reports the lines last set (DTR, RTS, CTS, DSR, CD on), the others set them.
   - A serial port gives only what arrives while it is open; a pty keeps what came while no one
     had it open. Opening a /dev/tty* port drops what waits, as a real port starts empty. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <stdarg.h>
#include <string.h>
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
    if (!real_ioctl) real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int ret = real_ioctl(fd, request, arg);
    if (ret == -1 && (errno == ENOTTY || errno == EINVAL)) {
        switch (request) {
        case TIOCMGET: *(int *)arg = lines; return 0;
        case TIOCMSET: lines = *(int *)arg; return 0;
        case TIOCMBIS: lines |= *(int *)arg; return 0;
        case TIOCMBIC: lines &= ~*(int *)arg; return 0;
        case TIOCSBRK: case TIOCCBRK: return 0;
        }
    }
    return ret;
}

static int opened(const char *path, int fd)
{
    if (fd >= 0 && strncmp(path, "/dev/tty", 8) == 0 && path[8] && isatty(fd)) tcflush(fd, TCIFLUSH);
    return fd;
}

#define OPEN(name)                                                              \
    int name(const char *path, int flags, ...)                                  \
    {                                                                           \
        static int (*real)(const char *, int, ...);                             \
        mode_t mode = 0;                                                        \
        if (flags & (O_CREAT | O_TMPFILE)) {                                    \
            va_list ap;                                                         \
            va_start(ap, flags);                                                \
            mode = va_arg(ap, mode_t);                                          \
            va_end(ap);                                                         \
        }                                                                       \
        if (!real) real = (int (*)(const char *, int, ...))dlsym(RTLD_NEXT, #name); \
        return opened(path, real(path, flags, mode));                           \
    }
OPEN(open)
OPEN(open64)
