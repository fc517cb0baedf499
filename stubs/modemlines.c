/* 代替部品：擬似端末に無いモデム制御線の代わり（LD_PRELOAD 用ライブラリ）。
 * Mono の SerialPort はポートを開くときにモデム制御線を ioctl (TIOCMGET/TIOCMSET) で扱うが、
 * 擬似端末は ENOTTY で断るため開けない。ここでは TIOCMGET・TIOCMSET・TIOCMBIS・TIOCMBIC が
 * ENOTTY で断られたときだけ成功（全線 Low）を返し、他の呼び出しはそのまま通す。
 * ioctl を横取りする LD_PRELOAD ライブラリは Visual Basic では書けないため、これだけは C で書く。 */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <stdarg.h>
#include <sys/ioctl.h>

int ioctl(int fd, unsigned long request, ...)
{
    static int (*real_ioctl)(int, unsigned long, void *);
    va_list ap;
    void *arg;
    int result;

    va_start(ap, request);
    arg = va_arg(ap, void *);
    va_end(ap);
    if (!real_ioctl)
        real_ioctl = (int (*)(int, unsigned long, void *))dlsym(RTLD_NEXT, "ioctl");
    result = real_ioctl(fd, request, arg);
    if (result == -1 && errno == ENOTTY &&
        (request == TIOCMGET || request == TIOCMSET || request == TIOCMBIS || request == TIOCMBIC)) {
        if (request == TIOCMGET)
            *(int *)arg = 0;
        return 0;
    }
    return result;
}
