/* pty helper: LD_PRELOAD shim letting modem-line ioctls succeed on a pty */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long req, ...)
{
	static int (*real)(int, unsigned long, ...);
	va_list ap;
	void *arg;
	int r;

	va_start(ap, req);
	arg = va_arg(ap, void *);
	va_end(ap);
	if (!real)
		real = (int (*)(int, unsigned long, ...))dlsym(RTLD_NEXT, "ioctl");
	r = real(fd, req, arg);
	if (r < 0 && errno == ENOTTY && (req == TIOCMBIS || req == TIOCMBIC ||
	    req == TIOCMSET || req == TIOCMGET)) {
		if (req == TIOCMGET && arg)
			*(int *)arg = 0;
		return 0;
	}
	return r;
}
