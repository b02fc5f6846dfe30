/* Stands in for a real serial port's modem lines and serial settings when the port is a pseudo-terminal
 * (the program end of the socat pair made by stubs/midi-device). LD_PRELOAD=libptyshim.so wraps ioctl:
 * when a pty refuses TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC/TIOCGSERIAL/TIOCSSERIAL (as Mono's SerialPort
 * asks them), the call succeeds and works on lines and settings kept here per file descriptor.
 * It also stands in for Windows' path separator where MONO_IOMAP does not reach: libgdiplus (Image.FromFile)
 * opens files with fopen, so a path with backslashes that fopen cannot open is tried again with slashes. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdio.h>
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

FILE *fopen(const char *path, const char *mode)
{
    static FILE *(*real_fopen)(const char *, const char *);
    char p[4096], *c;
    FILE *f;

    if (!real_fopen)
        real_fopen = (FILE *(*)(const char *, const char *))dlsym(RTLD_NEXT, "fopen");
    f = real_fopen(path, mode);
    if (f || !path || !strchr(path, '\\') || strlen(path) >= sizeof p)
        return f;
    strcpy(p, path);
    for (c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return real_fopen(p, mode);
}
