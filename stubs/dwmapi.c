/* Stand-in for Windows' dwmapi.dll (the Desktop Window Manager) under Mono on X11,
   built as libdwmapi.so: only the three calls that Form1 makes. */
#include <X11/Xlib.h>
#include <stdint.h>
#include <stdio.h>

#define S_OK 0

/* Composition is on when a compositing manager owns _NET_WM_CM_S<screen>. */
int DwmIsCompositionEnabled(int *pfEnabled)
{
    *pfEnabled = 0;
    Display *dpy = XOpenDisplay(NULL);
    if (!dpy) return S_OK;
    char name[32];
    snprintf(name, sizeof name, "_NET_WM_CM_S%d", DefaultScreen(dpy));
    *pfEnabled = XGetSelectionOwner(dpy, XInternAtom(dpy, name, False)) != None;
    XCloseDisplay(dpy);
    return S_OK;
}

/* The compositing manager draws the frame's shadow itself. */
int DwmSetWindowAttribute(intptr_t hwnd, int attr, const void *value, int size) { return S_OK; }
int DwmExtendFrameIntoClientArea(intptr_t hwnd, const void *margins) { return S_OK; }
