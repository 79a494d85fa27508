/* Stand-in for a serial line's control signals on a pseudo-terminal (preloaded with LD_PRELOAD).
   Mono's SerialPort.Open reads and sets the modem lines (TIOCMGET/TIOCMSET), which a pty has not
   (ENOTTY), and a pty may refuse 7-bit or parity framings (tcsetattr EINVAL). On a pty this
   answers those calls with success; every other call goes on to the C library. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <termios.h>

static int is_pty(int fd) {
    struct stat st;
    return fstat(fd, &st) == 0 && S_ISCHR(st.st_mode) && major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int ioctl(int fd, unsigned long request, ...) {
    static int (*real)(int, unsigned long, void *);
    va_list ap;
    va_start(ap, request);
    void *arg = va_arg(ap, void *);
    va_end(ap);
    if (!real) real = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    if ((request == TIOCMGET || request == TIOCMSET) && is_pty(fd)) {
        if (request == TIOCMGET) *(int *)arg = 0;
        return 0;
    }
    return real(fd, request, arg);
}

int tcsetattr(int fd, int actions, const struct termios *t) {
    static int (*real)(int, int, const struct termios *);
    if (!real) real = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    int r = real(fd, actions, t);
    return (r != 0 && errno == EINVAL && is_pty(fd)) ? 0 : r;
}
