/* Stand-in for GetLastInputInfo of Windows' user32.dll, the one function that clsIdle declares.
 * Mono loads it as libUser32.so from the exe's folder. It fills dwTime with the tick of the last
 * keyboard or mouse input: the monotonic clock in ms (what Environment.TickCount reads under
 * Mono) less the X server's idle time. Build: gcc -shared -fPIC -o libUser32.so user32.c -lX11 -lXss */
#include <time.h>
#include <X11/Xlib.h>
#include <X11/extensions/scrnsaver.h>

typedef struct {
    unsigned int cbSize;
    unsigned int dwTime;
} LASTINPUTINFO;

int GetLastInputInfo(LASTINPUTINFO *plii)
{
    static Display *display;
    struct timespec now;
    XScreenSaverInfo *info;
    int ok;

    if (display == NULL)
        display = XOpenDisplay(NULL);
    if (display == NULL)
        return 0;
    info = XScreenSaverAllocInfo();
    ok = info != NULL && XScreenSaverQueryInfo(display, DefaultRootWindow(display), info);
    if (ok) {
        clock_gettime(CLOCK_MONOTONIC, &now);
        plii->dwTime = (unsigned int)((unsigned long long)now.tv_sec * 1000 + now.tv_nsec / 1000000 - info->idle);
    }
    XFree(info);
    return ok;
}
