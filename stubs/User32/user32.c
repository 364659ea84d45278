/* Stand-in for the Windows library user32 (the window functions TipTap2 calls: SetForegroundWindow,
 * IsIconic, OpenIcon, ShowWindow, SetWindowPos, GetForegroundWindow, GetWindowThreadProcessId,
 * AttachThreadInput) for Mono's Windows Forms on X11, where a window handle is an X window.
 * Each call acts on the top-level window that holds the handle's window: the one the window manager
 * handles (it carries WM_STATE; Mono's window around the form), not the manager's frame around it.
 * With a window manager running, activating and topmost are requests to it (EWMH _NET_ACTIVE_WINDOW,
 * _NET_WM_STATE_ABOVE), as Mono's own Activate and TopMost are; without one, the window is raised and
 * focused directly. SetForegroundWindow also sends the form WM_ACTIVATE, as Windows does. */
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

static long wm_state(Display *d, Window w) {
    Atom type, state = XInternAtom(d, "WM_STATE", False);
    int format; unsigned long count, after; unsigned char *data = NULL; long value = -1;
    if (XGetWindowProperty(d, w, state, 0, 2, False, state, &type, &format, &count, &after, &data) == Success && data) {
        if (count > 0) value = ((long *)data)[0];
        XFree(data);
    }
    return value;
}

/* The top-level window the window manager handles: the window that holds w and carries WM_STATE, or,
 * with no window manager, the window below the root. */
static Window client(Display *d, Window w) {
    Window root, parent, *children;
    unsigned int n;
    while (wm_state(d, w) < 0 && XQueryTree(d, w, &root, &parent, &children, &n)) {
        if (children) XFree(children);
        if (parent == root || parent == 0) return w;
        w = parent;
    }
    return w;
}

static int ignore_error(Display *d, XErrorEvent *e) {
    return 0;
}

/* Whether a window manager runs (EWMH: the root names its check window, which names itself; a manager
 * that has ended may leave the name of a window that is gone). */
static int wm_running(Display *d) {
    Atom check = XInternAtom(d, "_NET_SUPPORTING_WM_CHECK", False), type;
    int format; unsigned long count, after; unsigned char *data = NULL; Window w = 0, self = 0;
    if (XGetWindowProperty(d, DefaultRootWindow(d), check, 0, 1, False, XA_WINDOW, &type, &format, &count, &after, &data) == Success && data) {
        if (count > 0) w = ((Window *)data)[0];
        XFree(data);
    }
    if (!w) return 0;
    data = NULL;
    int (*handler)(Display *, XErrorEvent *) = XSetErrorHandler(ignore_error);
    if (XGetWindowProperty(d, w, check, 0, 1, False, XA_WINDOW, &type, &format, &count, &after, &data) == Success && data) {
        if (count > 0) self = ((Window *)data)[0];
        XFree(data);
    }
    XSetErrorHandler(handler);
    return self == w;
}

/* A request to the window manager about window w (EWMH client message to the root window). */
static void wm_message(Display *d, Window w, const char *name, long l0, long l1, long l2) {
    XEvent e = {0};
    e.xclient.type = ClientMessage;
    e.xclient.window = w;
    e.xclient.message_type = XInternAtom(d, name, False);
    e.xclient.format = 32;
    e.xclient.data.l[0] = l0; e.xclient.data.l[1] = l1; e.xclient.data.l[2] = l2;
    XSendEvent(d, DefaultRootWindow(d), False, SubstructureRedirectMask | SubstructureNotifyMask, &e);
}

/* Windows sends WM_ACTIVATE to the window it activates, and Windows Forms then focuses the form's active
 * control. Mono sends it itself only when it sees _NET_ACTIVE_WINDOW change, and it looks once the caller
 * is back in its message loop: the popup activated and then the main window again in one go look like no
 * change, and Mono's focus stays in the popup, which took it when it was shown. So the form gets
 * WM_ACTIVATE as Mono posts its own messages (client message _SWF_PostMessageAtom: window, message,
 * wParam, lParam), when a Mono program runs on the display. */
static void post_activate(Display *d, Window hwnd) {
    XEvent e = {0};
    Atom post = XInternAtom(d, "_SWF_PostMessageAtom", True);
    if (post == None) return;
    e.xclient.type = ClientMessage;
    e.xclient.window = hwnd;
    e.xclient.message_type = post;
    e.xclient.format = 32;
    e.xclient.data.l[0] = hwnd; e.xclient.data.l[1] = 6; e.xclient.data.l[2] = 1;   /* WM_ACTIVATE, WA_ACTIVE */
    XSendEvent(d, hwnd, False, 0, &e);
}

/* hwnd: a form's handle. With a window manager, the manager activates the window (source 2, a user's
 * request: Windows grants it too, as the caller joined the foreground thread's input), raises and
 * focuses it; without one, it is raised and focused here. */
int SetForegroundWindow(intptr_t hwnd) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    Window w = client(d, (Window)hwnd);
    if (wm_running(d)) {
        wm_message(d, w, "_NET_ACTIVE_WINDOW", 2, CurrentTime, 0);
    } else {
        XWindowAttributes a;
        XMapRaised(d, w);
        XSync(d, False);
        /* Focus only a window that is shown: a window still being restored would refuse it. */
        if (XGetWindowAttributes(d, (Window)hwnd, &a) && a.map_state == IsViewable)
            XSetInputFocus(d, (Window)hwnd, RevertToParent, CurrentTime);
    }
    post_activate(d, (Window)hwnd);
    XFlush(d);
    return 1;
}

int IsIconic(intptr_t hwnd) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    return wm_state(d, client(d, (Window)hwnd)) == IconicState;
}

int OpenIcon(intptr_t hwnd) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    XMapRaised(d, client(d, (Window)hwnd));
    XFlush(d);
    return 1;
}

/* nCmdShow: 0 hide, 2/6/7 minimize, anything else show; returns whether it was visible. */
int ShowWindow(intptr_t hwnd, int nCmdShow) {
    Display *d = display();
    XWindowAttributes a;
    if (!d || !hwnd) return 0;
    Window w = client(d, (Window)hwnd);
    int was = XGetWindowAttributes(d, w, &a) && a.map_state == IsViewable;
    if (nCmdShow == 0) XUnmapWindow(d, w);
    else if (nCmdShow == 2 || nCmdShow == 6 || nCmdShow == 7) XIconifyWindow(d, w, DefaultScreen(d));
    else XMapRaised(d, w);
    XFlush(d);
    return was;
}

/* hwndInsertAfter: 0 top, 1 bottom, -1 topmost, -2 not topmost; flags as in Windows
 * (1 no size, 2 no move, 4 no z-order, 0x40 show, 0x80 hide). Topmost is the window manager's
 * _NET_WM_STATE_ABOVE (without one, only a raise). */
int SetWindowPos(intptr_t hwnd, intptr_t after, int x, int y, int cx, int cy, int flags) {
    Display *d = display();
    if (!d || !hwnd) return 0;
    Window w = client(d, (Window)hwnd);
    if (!(flags & 2)) XMoveWindow(d, w, x, y);
    if (!(flags & 1) && cx > 0 && cy > 0) XResizeWindow(d, w, cx, cy);
    if (!(flags & 4)) {
        if ((after == -1 || after == -2) && wm_running(d))
            wm_message(d, w, "_NET_WM_STATE", after == -1, XInternAtom(d, "_NET_WM_STATE_ABOVE", False), 0);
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
    Window w = client(d, (Window)hwnd);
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
