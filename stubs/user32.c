/* Stand-in for mouse_event of Windows' user32.dll, the mouse device: presses and releases the
   left mouse button at the pointer through the XTest extension of the X display. Mono loads it
   as libuser32.so for `Declare Sub mouse_event Lib "user32"`. */
#include <X11/Xlib.h>
#include <X11/extensions/XTest.h>

#define MOUSEEVENTF_LEFTDOWN 0x02
#define MOUSEEVENTF_LEFTUP 0x04

void mouse_event(int dwFlags, int dx, int dy, int cButtons, int dwExtraInfo)
{
    Display *display = XOpenDisplay(NULL);
    if (display == NULL)
        return;
    if (dwFlags & MOUSEEVENTF_LEFTDOWN)
        XTestFakeButtonEvent(display, 1, True, CurrentTime);
    if (dwFlags & MOUSEEVENTF_LEFTUP)
        XTestFakeButtonEvent(display, 1, False, CurrentTime);
    XFlush(display);
    XCloseDisplay(display);
}
