/* Stand-in for a serial port's modem lines, for running and testing SAM3T Terminal against the
 * SAM3T stand-in (stubs/Sam3tStub) on a pseudo-terminal under Mono. A pseudo-terminal has no
 * modem lines, so Mono's SerialPort fails to open it ("Inappropriate ioctl for device").
 * Preloaded with LD_PRELOAD, this answers TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC for a
 * terminal that refuses them: DTR and RTS are kept as set, DSR and CTS are on, and carrier detect
 * is on while the stand-in's flag file (SAM3T_CARRIER, default /tmp/sam3t-carrier) exists.
 * A pseudo-terminal also drops parity and data bits other than 8, and glibc's tcsetattr then
 * fails with EINVAL although the rest was set: that is taken as done, as a serial line would.
 * Build: gcc -shared -fPIC -o libserialshim.so serialshim.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <stdlib.h>
#include <unistd.h>
#include <sys/ioctl.h>
#include <termios.h>

static int lines = TIOCM_DTR | TIOCM_RTS;

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int rc;
    const char *flag;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    rc = real_ioctl(fd, request, arg);
    if (rc == 0 || (errno != ENOTTY && errno != EINVAL) || !isatty(fd))
        return rc;
    switch (request) {
    case TIOCMGET:
        flag = getenv("SAM3T_CARRIER");
        *(int *)arg = lines | TIOCM_DSR | TIOCM_CTS |
                      (access(flag ? flag : "/tmp/sam3t-carrier", F_OK) == 0 ? TIOCM_CAR : 0);
        return 0;
    case TIOCMSET:
        lines = *(int *)arg & (TIOCM_DTR | TIOCM_RTS);
        return 0;
    case TIOCMBIS:
        lines |= *(int *)arg & (TIOCM_DTR | TIOCM_RTS);
        return 0;
    case TIOCMBIC:
        lines &= ~*(int *)arg;
        return 0;
    }
    return rc;
}

int tcsetattr(int fd, int when, const struct termios *t)
{
    static int (*real_tcsetattr)(int, int, const struct termios *);
    int rc;

    if (!real_tcsetattr)
        real_tcsetattr = (int (*)(int, int, const struct termios *))dlsym(RTLD_NEXT, "tcsetattr");
    rc = real_tcsetattr(fd, when, t);
    return rc != 0 && errno == EINVAL && isatty(fd) ? 0 : rc;
}
