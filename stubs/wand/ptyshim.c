/* Stands in for the modem-control lines of a real serial port (part of the wand stand-in).
 * Mono's SerialPort.Open sets RTS/DTR with TIOCMGET/TIOCMSET/TIOCMBIS/TIOCMBIC, which a
 * pseudo-terminal refuses (ENOTTY/EINVAL), so Open fails on the simulator's pty. Loaded with
 * LD_PRELOAD, this ioctl answers those four requests on a pty (Unix98 slave, major 136-143)
 * from a per-process copy of the lines and passes every other call to libc unchanged.
 * It also stands in for the Windows port naming the program keeps: it saves a detected port as
 * its name from the fourth character on and opens "COM" & that later, so on Linux /dev/ttyUSB0
 * is saved as v/ttyUSB0 and opened as COMv/ttyUSB0; open() maps "COMv/..." back to "/dev/...".
 * Build: gcc -shared -fPIC -O2 -o ptyshim.so ptyshim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <stdarg.h>
#include <stdio.h>
#include <string.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>

static int lines = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;

static int is_pty(int fd)
{
    struct stat st;
    if (fstat(fd, &st) != 0 || !S_ISCHR(st.st_mode))
        return 0;
    return major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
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
    if (r != -1)
        return r;
    saved = errno;
    if ((saved == ENOTTY || saved == EINVAL) && arg && is_pty(fd)) {
        switch (request) {
        case TIOCMGET: *(int *)arg = lines; return 0;
        case TIOCMSET: lines = *(int *)arg; return 0;
        case TIOCMBIS: lines |= *(int *)arg; return 0;
        case TIOCMBIC: lines &= ~*(int *)arg; return 0;
        }
    }
    errno = saved;
    return r;
}

/* "COMv/ttyUSB0" -> "/dev/ttyUSB0"; any other path is passed as it is. */
static const char *port_path(const char *path, char *buf, size_t n)
{
    if (path && strncmp(path, "COMv/", 5) == 0) {
        snprintf(buf, n, "/de%s", path + 3);
        return buf;
    }
    return path;
}

typedef int (*open_fn)(const char *, int, ...);

int open(const char *path, int flags, ...)
{
    static open_fn real;
    char buf[4096];
    mode_t mode = 0;
    va_list ap;
    if (flags & (O_CREAT | O_TMPFILE)) {
        va_start(ap, flags);
        mode = va_arg(ap, mode_t);
        va_end(ap);
    }
    if (!real)
        real = (open_fn)dlsym(RTLD_NEXT, "open");
    return real(port_path(path, buf, sizeof buf), flags, mode);
}

/* the same call under its large-file name (one function on 64-bit Linux) */
int open64(const char *path, int flags, ...) __attribute__((alias("open")));
