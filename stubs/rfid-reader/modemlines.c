/* Part of the RFID reader stand-in (a device, not rebuilt): preloaded into the program with
 * LD_PRELOAD. The stand-in's serial port is a pseudo-terminal, on which Mono's SerialPort needs two
 * allowances to behave as the program expects of a serial port:
 * - a pty has no modem lines, and Open reads and sets DTR/RTS with TIOCMGET/TIOCMSET, which fail
 *   there with "Inappropriate ioctl for device": here they succeed, with every line up;
 * - ReadExisting reads BytesToRead bytes after a poll without timeout, so with nothing received it
 *   would wait for the next tag: a poll of the port (RFID_PORT, default /dev/ttyUSB0) that finds
 *   nothing to read reports it readable at once, so the zero-byte read returns "". */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <poll.h>
#include <stdarg.h>
#include <stdlib.h>
#include <sys/ioctl.h>
#include <sys/stat.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, ...);
    va_list args;
    void *arg;
    int result;

    va_start(args, request);
    arg = va_arg(args, void *);
    va_end(args);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && (errno == ENOTTY || errno == EINVAL) &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = TIOCM_DTR | TIOCM_RTS | TIOCM_CTS | TIOCM_DSR | TIOCM_CD;
        return 0;
    }
    return result;
}

static int is_reader_port(int fd)
{
    const char *port = getenv("RFID_PORT");
    struct stat of_fd, of_port;

    return fstat(fd, &of_fd) == 0 && S_ISCHR(of_fd.st_mode) &&
           stat(port ? port : "/dev/ttyUSB0", &of_port) == 0 && of_fd.st_rdev == of_port.st_rdev;
}

int poll(struct pollfd *fds, nfds_t nfds, int timeout)
{
    static int (*real_poll)(struct pollfd *, nfds_t, int);
    int result;

    if (!real_poll)
        real_poll = (int (*)(struct pollfd *, nfds_t, int))dlsym(RTLD_NEXT, "poll");
    if (nfds != 1 || !(fds[0].events & POLLIN) || !is_reader_port(fds[0].fd))
        return real_poll(fds, nfds, timeout);
    result = real_poll(fds, nfds, 0);
    if (result == 0) {
        fds[0].revents = POLLIN;
        result = 1;
    }
    return result;
}
