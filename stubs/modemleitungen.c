/* Stand-in for the modem lines (DTR, RTS) of a serial port, for a pseudo-terminal under Mono.
 * A Linux pty answers TIOCMGET/TIOCMSET with ENOTTY, which makes Mono's SerialPort.Open fail.
 * Loaded with LD_PRELOAD, this library keeps the lines of such a port itself. A pty has no DTR
 * wire: when the program raises DTR (the real device restarts then), one NUL byte is written to
 * the port, so that the device stand-in on the other side can greet. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <unistd.h>

static int leitungen[1024];

int close(int fd)
{
    static int (*echt)(int);
    if (!echt) echt = (int (*)(int))dlsym(RTLD_NEXT, "close");
    if (fd >= 0 && fd < 1024) leitungen[fd] = 0;
    return echt(fd);
}

int ioctl(int fd, unsigned long anfrage, ...)
{
    static int (*echt)(int, unsigned long, void *);
    va_list args;
    va_start(args, anfrage);
    void *arg = va_arg(args, void *);
    va_end(args);
    if (!echt) echt = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    int ergebnis = echt(fd, anfrage, arg);
    if (ergebnis != -1 || (errno != ENOTTY && errno != EINVAL) || fd < 0 || fd >= 1024) return ergebnis;
    int vorher = leitungen[fd];
    switch (anfrage) {
    case TIOCMGET: *(int *)arg = vorher; return 0;
    case TIOCMSET: leitungen[fd] = *(int *)arg; break;
    case TIOCMBIS: leitungen[fd] |= *(int *)arg; break;
    case TIOCMBIC: leitungen[fd] &= ~*(int *)arg; break;
    default: return ergebnis;
    }
    if (!(vorher & TIOCM_DTR) && (leitungen[fd] & TIOCM_DTR)) {
        char nul = 0;
        if (write(fd, &nul, 1) != 1) return -1;
    }
    return 0;
}
