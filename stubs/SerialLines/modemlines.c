/* Stand-in for a serial device's modem control lines (DTR, RTS, CTS, ...) on a pseudo-terminal.
 * A socat pty pair stands in for a serial device in the tests, but since Linux 5.13 a pty refuses
 * the modem-line ioctls, and Mono's SerialPort.Open sets DTR and RTS through them, so it cannot
 * open a pty. Preloaded (LD_PRELOAD) into the test process, this passes every ioctl on to the C
 * library and, where a modem-line request fails with ENOTTY or EINVAL, keeps the line state itself
 * and reports success. Build: gcc -shared -fPIC -o modemlines.so modemlines.c -ldl */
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
    void *arg;
    int r;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    r = real_ioctl(fd, request, arg);
    if (r == -1 && (errno == ENOTTY || errno == EINVAL) && arg) {
        switch (request) {
        case TIOCMGET: *(int *)arg = lines; return 0;
        case TIOCMSET: lines = *(int *)arg; return 0;
        case TIOCMBIS: lines |= *(int *)arg; return 0;
        case TIOCMBIC: lines &= ~*(int *)arg; return 0;
        }
    }
    return r;
}
