/* Stands in for a real serial port's modem lines and serial settings when the port is a pseudo-terminal
 * (the program end of the socat pair made by stubs/midi-device). LD_PRELOAD=libptyshim.so wraps ioctl:
 * when a pty refuses TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC/TIOCGSERIAL/TIOCSSERIAL (as Mono's SerialPort
 * asks them), the call succeeds and works on lines and settings kept here per file descriptor. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <linux/serial.h>

#define MAXFD 1024
static int lines[MAXFD];
static struct serial_struct serial[MAXFD];

static int is_pty(int fd)
{
    struct stat st;
    /* Unix98 pty slaves have majors 136 to 143 */
    return fstat(fd, &st) == 0 && S_ISCHR(st.st_mode) && major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list ap;
    void *arg;
    int r, saved;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    r = real_ioctl(fd, request, arg);
    if (r != -1 || fd < 0 || fd >= MAXFD)
        return r;
    saved = errno;
    if (!is_pty(fd)) {
        errno = saved;
        return r;
    }
    switch (request) {
    case TIOCMGET:    *(int *)arg = lines[fd]; break;
    case TIOCMSET:    lines[fd] = *(int *)arg; break;
    case TIOCMBIS:    lines[fd] |= *(int *)arg; break;
    case TIOCMBIC:    lines[fd] &= ~*(int *)arg; break;
    case TIOCGSERIAL: memcpy(arg, &serial[fd], sizeof serial[fd]); break;
    case TIOCSSERIAL: memcpy(&serial[fd], arg, sizeof serial[fd]); break;
    default:
        errno = saved;
        return r;
    }
    return 0;
}
