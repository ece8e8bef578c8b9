/* Stand-in for the modem-signal lines (DTR, RTS, CTS, ...) of a serial port, for a pseudo-terminal
   that stands for a PBX's serial cable: Linux ptys refuse TIOCMGET/TIOCMSET, which Mono's
   SerialPort.Open calls, so on a terminal that refuses them they succeed here with no line set.
   Loaded with LD_PRELOAD=bin/libptysignals.so (built by tests/JalvoVex.Tests). */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int r = real(fd, request, arg);
    if (r == -1 && errno == ENOTTY && (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC))
    {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return r;
}
