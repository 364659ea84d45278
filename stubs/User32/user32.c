/* Stand-in for the Windows library user32 (the window functions TipTap2 calls: SetForegroundWindow,
 * IsIconic, OpenIcon, ShowWindow, SetWindowPos, GetForegroundWindow, GetWindowThreadProcessId,
 * AttachThreadInput) for Mono's Windows Forms on X11, where a window handle is an X window.
 * Each call acts on the top-level X window that holds the handle's window. */
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <X11/Xutil.h>
#include <stdint.h>
#include <stddef.h>

static Display *dpy;

static Display *display(void) {
    if (!dpy) dpy = XOpenDisplay(NULL);
    return dpy;
}

/* The window below the root that contains w (the window the window manager handles). */
static Window toplevel(Display *d, Window w) {
    Window root, parent, *children;
    unsigned int n;
    while (XQueryTree(d, w, &root, &parent, &children, &n)) {
        if (children) XFree(children);
        if (parent == root || parent == 0) return w;
        w = parent;
    }
    return w;
}

static long wm_state(Display *d, Window w) {
    Atom type, state = XInternAtom(d, "WM_STATE", False);
    int format; unsigned long count, after; unsigned char *data = NULL; long value = -1;
    if (XGetWindowProperty(d, w, state, 0, 2, False, state, &type, &format, &count, &after, &data) == Success && data) {
        if (count > 0) value = ((long *)data)[0];
        XFree(data);
    }
    return value;
}

int SetForegroundWindow(intptr_t hwnd) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    Window w = toplevel(d, (Window)hwnd);
    XWindowAttributes a;
    XMapRaised(d, w);
    XSync(d, False);
    /* Focus only a window that is shown: a window still being restored would refuse it. */
    if (XGetWindowAttributes(d, (Window)hwnd, &a) && a.map_state == IsViewable)
        XSetInputFocus(d, (Window)hwnd, RevertToParent, CurrentTime);
    XFlush(d);
    return 1;
}

int IsIconic(intptr_t hwnd) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    return wm_state(d, toplevel(d, (Window)hwnd)) == IconicState;
}

int OpenIcon(intptr_t hwnd) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    XMapRaised(d, toplevel(d, (Window)hwnd));
    XFlush(d);
    return 1;
}

/* nCmdShow: 0 hide, 2/6/7 minimize, anything else show; returns whether it was visible. */
int ShowWindow(intptr_t hwnd, int nCmdShow) {
    Display *d = display();
    XWindowAttributes a;
    if (!d || !hwnd) return 0;
    Window w = toplevel(d, (Window)hwnd);
    int was = XGetWindowAttributes(d, w, &a) && a.map_state == IsViewable;
    if (nCmdShow == 0) XUnmapWindow(d, w);
    else if (nCmdShow == 2 || nCmdShow == 6 || nCmdShow == 7) XIconifyWindow(d, w, DefaultScreen(d));
    else XMapRaised(d, w);
    XFlush(d);
    return was;
}

/* hwndInsertAfter: 0 top, 1 bottom, -1 topmost, -2 not topmost; flags as in Windows
 * (1 no size, 2 no move, 4 no z-order, 0x40 show, 0x80 hide). */
int SetWindowPos(intptr_t hwnd, intptr_t after, int x, int y, int cx, int cy, int flags) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    Window w = toplevel(d, (Window)hwnd);
    if (!(flags & 2)) XMoveWindow(d, w, x, y);
    if (!(flags & 1) && cx > 0 && cy > 0) XResizeWindow(d, w, cx, cy);
    if (!(flags & 4)) {
        if (after == 1) XLowerWindow(d, w); else if (after != -2) XRaiseWindow(d, w);
    }
    if (flags & 0x40) XMapWindow(d, w);
    if (flags & 0x80) XUnmapWindow(d, w);
    XFlush(d);
    return 1;
}

intptr_t GetForegroundWindow(void) {
    Display *d = display();
    Window focus; int revert;
    if (!d) return 0;
    XGetInputFocus(d, &focus, &revert);
    return focus > PointerRoot ? (intptr_t)focus : 0;
}

/* The process that owns the window (_NET_WM_PID of its top-level window); the thread id returned is
 * that process id too (X11 has no per-thread windows). 0 when the window names no process. */
int GetWindowThreadProcessId(intptr_t hwnd, int *pid) {
    Display *d = display();
    Atom type, prop; int format; unsigned long count, after; unsigned char *data = NULL; int value = 0;
    if (pid) *pid = 0;
    if (!d || !hwnd) return 0;
    prop = XInternAtom(d, "_NET_WM_PID", False);
    Window w = toplevel(d, (Window)hwnd);
    if (XGetWindowProperty(d, w, prop, 0, 1, False, XA_CARDINAL, &type, &format, &count, &after, &data) == Success && data) {
        if (count > 0) value = (int)((long *)data)[0];
        XFree(data);
    }
    if (pid) *pid = value;
    return value;
}

/* X11 keeps no input state per thread: joining two threads' input is always granted. */
int AttachThreadInput(int idAttach, int idAttachTo, int fAttach) {
    return 1;
}
