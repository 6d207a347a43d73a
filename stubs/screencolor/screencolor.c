/* STAND-IN for the Windows screen-colour calls user32 GetDC and ReleaseDC and gdi32 GetPixel, which
 * Mono has no library for. The program's SCEC.exe.config maps just these entries here (dllmap).
 * GetDC opens a connection to the X screen and returns its handle (0 when none can be opened);
 * ReleaseDC closes it. GetPixel returns the screen pixel at x, y as a COLORREF 0x00BBGGRR, or
 * CLR_INVALID (0xFFFFFFFF) when it can't be read. */
#include <X11/Xlib.h>
#include <X11/Xutil.h>

#define MAX_DC 1024

static Display *displays[MAX_DC];

int GetDC(int hwnd)
{
    int i;

    (void)hwnd;
    for (i = 0; i < MAX_DC; i++) {
        if (!displays[i]) {
            displays[i] = XOpenDisplay(NULL);
            return displays[i] ? i + 1 : 0;
        }
    }
    return 0;
}

int ReleaseDC(int hwnd, int hdc)
{
    (void)hwnd;
    if (hdc < 1 || hdc > MAX_DC || !displays[hdc - 1])
        return 0;
    XCloseDisplay(displays[hdc - 1]);
    displays[hdc - 1] = NULL;
    return 1;
}

int GetPixel(int hdc, int x, int y)
{
    Display *display;
    XImage *image;
    XColor color;
    int screen;

    if (hdc < 1 || hdc > MAX_DC || !displays[hdc - 1])
        return -1;
    display = displays[hdc - 1];
    screen = DefaultScreen(display);
    if (x < 0 || y < 0 || x >= DisplayWidth(display, screen) || y >= DisplayHeight(display, screen))
        return -1;
    image = XGetImage(display, RootWindow(display, screen), x, y, 1, 1, AllPlanes, ZPixmap);
    if (!image)
        return -1;
    color.pixel = XGetPixel(image, 0, 0);
    XDestroyImage(image);
    XQueryColor(display, DefaultColormap(display, screen), &color);
    return (color.red >> 8) | ((color.green >> 8) << 8) | ((color.blue >> 8) << 16);
}
