/* Stand-in for Windows' user32.dll (GetDC, ReleaseDC), built into libuser32.so beside the service
 * exe, where Mono finds it for "user32.dll". GetDC hands out a GDI+ graphics drawing on the root
 * window of the X display ($DISPLAY), which Mono's Graphics.FromHdc takes; ReleaseDC flushes the
 * drawing to the display and deletes that graphics. */
#include <X11/Xlib.h>

typedef void GpGraphics;
extern int GdipCreateFromXDrawable_linux(Drawable drawable, Display *display, GpGraphics **graphics);
extern int GdipDeleteGraphics(GpGraphics *graphics);

static Display *display;

void *GetDC(void *hwnd)
{
    GpGraphics *graphics = 0;
    if (!display)
        display = XOpenDisplay(0);
    if (!display || GdipCreateFromXDrawable_linux(DefaultRootWindow(display), display, &graphics) != 0)
        return 0;
    return graphics;
}

void *ReleaseDC(void *hwnd, void *hdc)
{
    if (display)
        XSync(display, 0);
    if (hdc)
        GdipDeleteGraphics(hdc);
    return (void *)1;
}
