/*
 * Stand-in for a serial cable's modem lines (not part of the programs): an LD_PRELOAD library for
 * the programs' own process. On a pseudo-terminal the modem-line requests TIOCMGET, TIOCMSET,
 * TIOCMBIS and TIOCMBIC fail with ENOTTY, and Mono's SerialPort.Open gives up. Here those four
 * succeed when the real call fails with ENOTTY, and TIOCMGET reports no line set; every other
 * call goes to the real ioctl unchanged.
 * A serial device that goes away makes read() fail; a pseudo-terminal whose far end has closed
 * reads as end of file instead, which Mono's SerialPort reports as no data at all. So a read of
 * nothing from a terminal fails here with EIO, as the unplugged device's would.
 * Build: cc -shared -fPIC -o ptyshim.so ptyshim.c -ldl
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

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
    if (result < 0 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET && arg)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}

ssize_t read(int fd, void *buffer, size_t count)
{
    static ssize_t (*real_read)(int, void *, size_t);
    ssize_t result;

    if (!real_read)
        real_read = (ssize_t (*)(int, void *, size_t))dlsym(RTLD_NEXT, "read");
    result = real_read(fd, buffer, count);
    /* isatty itself fails with EIO on a terminal that has been hung up. */
    if (result == 0 && count > 0 && (isatty(fd) || errno == EIO)) {
        errno = EIO;
        return -1;
    }
    return result;
}
