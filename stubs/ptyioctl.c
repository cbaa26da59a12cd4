/* Part of the relay board's stand-in (RelayBoard.vb), loaded with LD_PRELOAD into the program.
 * It is C, the one file here that isn't Visual Basic, because it must replace the C library's
 * ioctl inside the Mono process before the program's serial port code calls it.
 * The stand-in's cable is a pseudo-terminal, which answers the modem-line requests TIOCMGET and
 * TIOCMSET with ENOTTY, so Mono's SerialPort.Open fails on it. Here those two requests succeed as
 * on a serial adapter; every call is handed on to the real ioctl first.
 * Build: gcc -shared -fPIC -o stubs/ptyioctl.so stubs/ptyioctl.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY && (request == TIOCMGET || request == TIOCMSET)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
