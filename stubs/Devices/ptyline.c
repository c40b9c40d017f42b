/* Stand-in for the modem lines (DTR, RTS, CTS...) of the serial line that SerialDevice makes: a Linux
   pseudo-terminal has none, so TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC fail with ENOTTY there, and Mono's
   SerialPort.Open gives up. Preloaded (LD_PRELOAD) into the program, these requests succeed on a
   terminal with no line raised; every other call goes to the C library unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*next)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!next) next = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = next(fd, request, arg);
    if (r == -1 && errno == ENOTTY && isatty(fd) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET) *(int *)arg = 0;
        return 0;
    }
    return r;
}
