/*
 * STAND-IN for a serial port's modem-control lines (DTR, RTS, ...), for running the program
 * against a socat pty pair instead of a real serial port. It is not part of the program.
 *
 * A pty has no modem-control lines: TIOCMGET, TIOCMSET, TIOCMBIS and TIOCMBIC fail on it with
 * ENOTTY, and Mono's SerialPort.Open fails with them. Loaded with LD_PRELOAD, this library
 * calls the real ioctl first; only when that fails with ENOTTY or EINVAL on a pty (a
 * /dev/pts/N slave) does it answer, from a per-descriptor line state: a read of the lines
 * gives what was set. The state is cleared when the descriptor is closed. Everything else
 * goes to the real calls untouched.
 *
 *   gcc -shared -fPIC -o libptyshim.so ptyshim.c -ldl
 *   LD_PRELOAD=/path/to/libptyshim.so MONO_IOMAP=all mono Landador.exe
 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>
#include <sys/stat.h>
#include <sys/sysmacros.h>
#include <unistd.h>

#define MAXFD 4096

static int linee[MAXFD];

/* Unix98 pty slaves have majors 136-143. */
static int is_pty(int fd)
{
	struct stat st;
	return fd >= 0 && fd < MAXFD && fstat(fd, &st) == 0 && S_ISCHR(st.st_mode)
		&& major(st.st_rdev) >= 136 && major(st.st_rdev) <= 143;
}

int ioctl(int fd, unsigned long req, ...)
{
	static int (*reale)(int, unsigned long, void *);
	va_list ap;
	void *arg;
	int r, e;

	va_start(ap, req);
	arg = va_arg(ap, void *);
	va_end(ap);
	if (!reale)
		reale = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
	r = reale(fd, req, arg);
	if (r != -1)
		return r;
	e = errno;
	if ((e != ENOTTY && e != EINVAL) || !is_pty(fd))
		return r;
	switch (req) {
	case TIOCMGET: *(int *)arg = linee[fd]; return 0;
	case TIOCMSET: linee[fd] = *(int *)arg; return 0;
	case TIOCMBIS: linee[fd] |= *(int *)arg; return 0;
	case TIOCMBIC: linee[fd] &= ~*(int *)arg; return 0;
	}
	errno = e;
	return r;
}

int close(int fd)
{
	static int (*reale)(int);
	if (!reale)
		reale = (int (*)(int))dlsym(RTLD_NEXT, "close");
	if (fd >= 0 && fd < MAXFD)
		linee[fd] = 0;
	return reale(fd);
}
