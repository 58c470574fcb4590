/* Stand-in for the serial driver of the analyzer's USB port, preloaded into the program.
 * The analyzer stand-in sits on a pty, which is no UART: the serial-driver ioctls that Mono's
 * SerialPort.Open makes (TIOCGSERIAL/TIOCSSERIAL for the 1,000,000 baud rate, TIOCMGET,
 * TIOCMBIS, TIOCMBIC, TIOCMSET for DTR and RTS) fail on it. Where the real call fails, they
 * are answered as success; every other call is passed on unchanged. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <linux/serial.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int r;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real)
        real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    r = real(fd, request, arg);
    if (r == 0)
        return r;
    switch (request) {
    case TIOCGSERIAL:
        memset(arg, 0, sizeof(struct serial_struct));
        return 0;
    case TIOCMGET:
        *(int *)arg = 0;
        return 0;
    case TIOCSSERIAL: case TIOCMBIS: case TIOCMBIC: case TIOCMSET:
        return 0;
    }
    return r;
}
