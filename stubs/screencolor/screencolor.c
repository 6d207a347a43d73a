/* STAND-IN for the Windows screen-colour calls user32 GetDC and gdi32 GetPixel, which Mono has no
 * library for. The program's SCEC.exe.config maps just these two entries here (dllmap). GetDC
 * gives a handle to the X screen; GetPixel returns the screen pixel at x, y as a COLORREF
 * 0x00BBGGRR, or CLR_INVALID (0xFFFFFFFF) when it can't be read. */
#include <X11/Xlib.h>
#include <X11/Xutil.h>

static Display *display;

int GetDC(int hwnd)
{
    (void)hwnd;
    if (!display)
        display = XOpenDisplay(NULL);
    return display ? 1 : 0;
}

int GetPixel(int hdc, int x, int y)
{
    XImage *image;
    XColor color;
    int screen;

    if (!display || !hdc)
        return -1;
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
