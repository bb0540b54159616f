/* Stand-in for a serial cable's modem lines, loaded with LD_PRELOAD by stubs/run.
 * Mono's SerialPort sets RTS and DTR with TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC, which the
 * kernel refuses (ENOTTY) on a pseudo-terminal. Where it does, this keeps the lines' state for
 * that file descriptor and prints each change, e.g. "RTS=1 DTR=0", on stderr: what a Simlight
 * on that port would light. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stdio.h>
#include <sys/ioctl.h>

#define MAXFD 1024
static int lines[MAXFD];

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    int result = real_ioctl(fd, request, arg);
    if (result != -1 || errno != ENOTTY || fd < 0 || fd >= MAXFD ||
        (request != TIOCMGET && request != TIOCMSET && request != TIOCMBIS && request != TIOCMBIC))
        return result;
    int *value = arg, old = lines[fd];
    if (request == TIOCMGET) {
        *value = old;
        return 0;
    }
    if (request == TIOCMSET)
        lines[fd] = *value;
    else if (request == TIOCMBIS)
        lines[fd] = old | *value;
    else
        lines[fd] = old & ~*value;
    if ((lines[fd] ^ old) & (TIOCM_RTS | TIOCM_DTR)) {
        fprintf(stderr, "RTS=%d DTR=%d\n", !!(lines[fd] & TIOCM_RTS), !!(lines[fd] & TIOCM_DTR));
        fflush(stderr);
    }
    return 0;
}
