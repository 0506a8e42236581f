/* Stand-in for Windows' user32.dll under Mono on X11, built as libuser32.so:
   only ReleaseCapture and SendMessage, the two that Form1 calls. */
#include <X11/Xlib.h>
#include <stdint.h>
#include <unistd.h>

#define WM_NCLBUTTONDOWN 0xA1
#define HTCAPTION 2

int ReleaseCapture(void) { return 1; }

/* WM_NCLBUTTONDOWN on HTCAPTION: a modal move of hWnd's top-level window
   that follows the pointer while the left button stays down. */
intptr_t SendMessage(intptr_t hWnd, int msg, intptr_t wParam, intptr_t lParam)
{
    (void)lParam;
    if (msg != WM_NCLBUTTONDOWN || wParam != HTCAPTION) return 0;
    Display *dpy = XOpenDisplay(NULL);
    if (!dpy) return 0;
    Window top = (Window)hWnd, root, parent, *children, child;
    unsigned int n, mask;
    while (XQueryTree(dpy, top, &root, &parent, &children, &n)) {
        if (children) XFree(children);
        if (parent == root) break;
        top = parent;
    }
    XWindowAttributes at;
    int startX, startY, x, y, wx, wy;
    XGetWindowAttributes(dpy, top, &at);
    XQueryPointer(dpy, root, &root, &child, &startX, &startY, &wx, &wy, &mask);
    while (XQueryPointer(dpy, root, &root, &child, &x, &y, &wx, &wy, &mask) && (mask & Button1Mask)) {
        XMoveWindow(dpy, top, at.x + x - startX, at.y + y - startY);
        XFlush(dpy);
        usleep(5000);
    }
    XCloseDisplay(dpy);
    return 0;
}
