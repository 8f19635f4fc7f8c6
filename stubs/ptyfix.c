/* Stand-in for a serial port's modem lines, used with the scale stand-in: an LD_PRELOAD shim.
 * Mono's SerialPort.Open sets RTS and DTR through TIOCMGET, TIOCMBIS, TIOCMBIC and TIOCMSET,
 * which a pseudo-terminal refuses (ENOTTY or EINVAL). A pty has no modem lines, so exactly
 * those four requests succeed there (TIOCMGET gives 0); every other call goes to the real ioctl.
 * Build: gcc -shared -fPIC -o ptyfix.so ptyfix.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stddef.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    void *argument;
    int result;

    va_start(args, request);
    argument = va_arg(args, void *);
    va_end(args);
    if (real_ioctl == NULL)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, argument);
    if (result == -1 && (errno == ENOTTY || errno == EINVAL)
        && (request == TIOCMGET || request == TIOCMBIS || request == TIOCMBIC || request == TIOCMSET)) {
        if (request == TIOCMGET)
            *(int *)argument = 0;
        return 0;
    }
    return result;
}
