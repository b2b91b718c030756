/* Stand-in for a serial port's modem lines on a pseudo-terminal, loaded with LD_PRELOAD.
   Mono's SerialPort.Open sets DTR and RTS, and a pty answers those ioctls with ENOTTY.
   When the kernel says ENOTTY, TIOCMGET / TIOCMSET / TIOCMBIS / TIOCMBIC work on a stored value.
   Build: gcc -shared -fPIC -o ptymodem.so ptymodem.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

static int lines;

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
    if (r != -1 || errno != ENOTTY)
        return r;
    int *v = arg;
    switch (request) {
    case TIOCMGET: *v = lines; return 0;
    case TIOCMSET: lines = *v; return 0;
    case TIOCMBIS: lines |= *v; return 0;
    case TIOCMBIC: lines &= ~*v; return 0;
    }
    return r;
}
