/* Stand-in for a real serial adapter's modem lines: an LD_PRELOAD shim for Mono's SerialPort.
 * Mono opens the port and then reads or sets the modem lines (DTR, RTS, CTS...) with the
 * TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC ioctls, which a pseudo-terminal refuses with
 * ENOTTY. On a pty this shim lets those four succeed, TIOCMGET reporting no lines set; every
 * other call goes to the real ioctl. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int result;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
