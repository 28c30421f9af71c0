/* Stand-in for the modem-control lines of a real serial port, which a pseudo-terminal lacks.
   Loaded with LD_PRELOAD into mono, it lets Mono's SerialPort open the unit stand-in's pty:
   Mono sets DTR/RTS with TIOCM* ioctls, which fail on a pty ("Inappropriate ioctl for
   device"). Where the real ioctl fails with ENOTTY/EINVAL, these ioctls succeed instead:
   TIOCMGET reports the lines last set (DTR, RTS, CTS, DSR, CD on), the others update them. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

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
