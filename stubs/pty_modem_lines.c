/*
 * Part of the stand-in PSC board (stubs/), not of the program: a preload for runs through
 * stubs/with-psc. Mono 6.8 sets DTR and RTS when it opens a serial port, with
 * ioctl(TIOCMGET) and ioctl(TIOCMSET); a pseudo-terminal refuses both with ENOTTY. On a
 * terminal, exactly those two refusals are turned into success, TIOCMGET reporting no line set.
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int rc = real_ioctl(fd, request, arg);
    if (rc == -1 && errno == ENOTTY && (request == TIOCMGET || request == TIOCMSET) && isatty(fd)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        errno = 0;
        return 0;
    }
    return rc;
}
