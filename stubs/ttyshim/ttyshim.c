/*
 * Stand-in for a USB serial adapter's driver, so that Mono's SerialPort can open the measure
 * car's stand-in (stubs/car), which is a pseudo-terminal. SerialPort.Open asks for the modem
 * lines (TIOCMGET, TIOCMSET, TIOCMBIS, TIOCMBIC) and, at a rate such as 250000 baud, for the
 * custom divisor (TIOCGSERIAL, TIOCSSERIAL); a pseudo-terminal refuses those with "Inappropriate
 * ioctl for device". Every ioctl goes to the real one first; only when it refuses one of these
 * six on a terminal does this answer, from a small state kept here, as an adapter's driver would.
 *
 * Built with stubs/car (Car.vbproj), or: gcc -shared -fPIC -o stubs/ttyshim/ttyshim.so stubs/ttyshim/ttyshim.c -ldl
 * Use:   LD_PRELOAD=$PWD/stubs/ttyshim/ttyshim.so mono ...
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <string.h>
#include <sys/ioctl.h>
#include <unistd.h>
#include <linux/serial.h>

#define MAX_FD 1024

static int modem_lines[MAX_FD];         /* TIOCM_* bits per file descriptor */
static struct serial_struct serial[MAX_FD]; /* what TIOCSSERIAL stored per file descriptor */

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    void *arg;
    int result, saved_errno;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);

    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result != -1 || (errno != ENOTTY && errno != EINVAL) || fd < 0 || fd >= MAX_FD)
        return result;

    saved_errno = errno;
    if (!isatty(fd)) {
        errno = saved_errno;
        return result;
    }
    switch (request) {
    case TIOCMGET:
        *(int *)arg = modem_lines[fd];
        return 0;
    case TIOCMSET:
        modem_lines[fd] = *(int *)arg;
        return 0;
    case TIOCMBIS:
        modem_lines[fd] |= *(int *)arg;
        return 0;
    case TIOCMBIC:
        modem_lines[fd] &= ~*(int *)arg;
        return 0;
    case TIOCGSERIAL:
        if (serial[fd].baud_base == 0)
            serial[fd].baud_base = 24000000; /* an FTDI adapter's base rate */
        *(struct serial_struct *)arg = serial[fd];
        return 0;
    case TIOCSSERIAL:
        serial[fd] = *(struct serial_struct *)arg;
        return 0;
    }
    errno = saved_errno;
    return result;
}
