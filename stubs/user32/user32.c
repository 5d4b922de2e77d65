/*
 * Stand-in for Windows' user32, for running the Projector under Mono on X11.
 * It exports the user32 functions that the Projector declares and calls, working on the display's
 * X11 top-level windows as Windows does on its own windows: titles, rectangles, stacking order and
 * visibility. A window's handle is the one Mono gives a form: the single child of the top-level
 * window (the client window). Calls with no X11 meaning (cursor files, thread input, the screen
 * saver switch) are plain.
 * Build: gcc -shared -fPIC -o libuser32.so user32.c -lX11
 */
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <X11/Xatom.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

typedef struct { int x, y; } POINT;
typedef struct { int left, top, right, bottom; } RECT;
typedef struct { int length, flags, showCmd; POINT minPosition, maxPosition; RECT normalPosition; } WINDOWPLACEMENT;
typedef int (*ENUMPROC)(void *hwnd, void *lparam);

#define GW_HWNDNEXT 2
#define GWL_STYLE -16
#define WS_VISIBLE 0x10000000L
#define WS_CAPTION 0xC00000L
#define WS_THICKFRAME 0x40000L

static Display *dpy;

/* Opens the connection on first use; every exported call goes through it first. */
static Display *display(void)
{
    if (!dpy) dpy = XOpenDisplay(NULL);
    return dpy;
}

static Window root_window(void)
{
    return DefaultRootWindow(display());
}

/* The top-level windows, bottom first, as XQueryTree gives them; free with XFree. */
static Window *toplevels(unsigned int *n)
{
    Window root, parent, *children = NULL;
    if (!XQueryTree(display(), root_window(), &root, &parent, &children, n)) *n = 0;
    return children;
}

/* A top-level window's handle: its single child (Mono's client window), else itself. */
static Window handle_of(Window top)
{
    Window root, parent, *children = NULL, h = top;
    unsigned int n = 0;
    if (XQueryTree(display(), top, &root, &parent, &children, &n) && n == 1) h = children[0];
    if (children) XFree(children);
    return h;
}

/* The top-level window that a handle stands for, or the window itself below the root. */
static Window toplevel_of(Window w)
{
    Window root, parent, *children = NULL;
    unsigned int n;
    while (w && XQueryTree(display(), w, &root, &parent, &children, &n)) {
        if (children) XFree(children);
        if (parent == root || w == root) return w;
        w = parent;
    }
    return w;
}

static int is_handle_of_toplevel(Window h)
{
    Window top = toplevel_of(h);
    return top != root_window() && handle_of(top) == h;
}

static int title_of(Window w, char *buf, int size)
{
    char *name = NULL;
    buf[0] = 0;
    if (XFetchName(display(), toplevel_of(w), &name) && name) {
        strncpy(buf, name, size - 1);
        buf[size - 1] = 0;
        XFree(name);
    }
    return strlen(buf);
}

static int viewable(Window w)
{
    XWindowAttributes a;
    return XGetWindowAttributes(display(), toplevel_of(w), &a) && a.map_state == IsViewable;
}

/* A window that Mono made borderless carries Motif hints with no decorations. */
static int decorated(Window w)
{
    Atom type, hints = XInternAtom(display(), "_MOTIF_WM_HINTS", False);
    int format, result = 1;
    unsigned long count, after;
    unsigned char *data = NULL;
    if (XGetWindowProperty(dpy, toplevel_of(w), hints, 0, 5, False, AnyPropertyType, &type, &format,
                           &count, &after, &data) == Success && data && count >= 3) {
        long *l = (long *)data;
        if ((l[0] & 2) && l[2] == 0) result = 0;
    }
    if (data) XFree(data);
    return result;
}

static int iconic(Window w)
{
    Atom type, state = XInternAtom(display(), "WM_STATE", False);
    int format, result = 0;
    unsigned long count, after;
    unsigned char *data = NULL;
    if (XGetWindowProperty(dpy, toplevel_of(w), state, 0, 2, False, state, &type, &format,
                           &count, &after, &data) == Success && data && count >= 1)
        result = ((long *)data)[0] == IconicState;
    if (data) XFree(data);
    return result;
}

void *FindWindowA(const char *cls, const char *title)
{
    unsigned int n;
    Window *tops = toplevels(&n), found = 0;
    char name[1024];
    for (int i = (int)n - 1; i >= 0 && !found; i--) {
        title_of(tops[i], name, sizeof name);
        if (!title || strcmp(title, name) == 0) found = handle_of(tops[i]);
    }
    if (tops) XFree(tops);
    return (void *)found;
}

long PostMessageA(void *hwnd, long msg, void *wParam, void *lParam)
{
    XEvent ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.window = (Window)hwnd;
    ev.xclient.message_type = XInternAtom(display(), "_SWF_PostMessageAtom", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = (long)hwnd;
    ev.xclient.data.l[1] = msg;
    ev.xclient.data.l[2] = (long)wParam;
    ev.xclient.data.l[3] = (long)lParam;
    int ok = XSendEvent(dpy, (Window)hwnd, False, NoEventMask, &ev);
    XFlush(dpy);
    return ok != 0;
}

/* Only GW_HWNDNEXT: the next window down the stacking order; the desktop (root) is the last. */
void *GetWindow(void *hwnd, long flag)
{
    unsigned int n;
    Window *tops = toplevels(&n), top = toplevel_of((Window)hwnd), next = 0;
    if (flag == GW_HWNDNEXT && top != root_window()) {
        next = root_window();
        for (unsigned int i = 1; i < n; i++)
            if (tops[i] == top) next = handle_of(tops[i - 1]);
    }
    if (tops) XFree(tops);
    return (void *)next;
}

long GetWindowRect(void *hwnd, RECT *r)
{
    XWindowAttributes a;
    Window child, top = toplevel_of((Window)hwnd);
    int x, y;
    if (!top || !XGetWindowAttributes(display(), top, &a)) return 0;
    XTranslateCoordinates(dpy, top, root_window(), 0, 0, &x, &y, &child);
    r->left = x; r->top = y; r->right = x + a.width; r->bottom = y + a.height;
    return 1;
}

long GetWindowTextA(void *hwnd, char *buf, long cch)
{
    char name[1024];
    if (cch <= 0 || !hwnd) return 0;
    int len = title_of((Window)hwnd, name, sizeof name);
    if (len > cch - 1) len = cch - 1;
    memcpy(buf, name, len);
    buf[len] = 0;
    return len;
}

long GetWindowLong(void *hwnd, int index)
{
    long style = 0;
    if (index != GWL_STYLE || !hwnd) return 0;
    if (viewable((Window)hwnd)) style |= WS_VISIBLE;
    if (decorated((Window)hwnd)) style |= WS_CAPTION | WS_THICKFRAME;
    return style;
}

int EnumDesktopWindows(void *desktop, ENUMPROC proc, void *lparam)
{
    unsigned int n;
    Window *tops = toplevels(&n);
    for (int i = (int)n - 1; i >= 0; i--)
        if (!proc((void *)handle_of(tops[i]), lparam)) break;
    if (tops) XFree(tops);
    return 1;
}

int IsIconic(void *hwnd) { return iconic((Window)hwnd); }

int GetWindowPlacement(void *hwnd, WINDOWPLACEMENT *p)
{
    p->flags = 0;
    p->showCmd = iconic((Window)hwnd) ? 2 : 1;
    p->minPosition.x = p->minPosition.y = p->maxPosition.x = p->maxPosition.y = -1;
    return GetWindowRect(hwnd, &p->normalPosition) != 0;
}

long ShowWindow(void *hwnd, long cmd)
{
    Window top = toplevel_of((Window)hwnd);
    long was = viewable(top);
    if (cmd == 0) XUnmapWindow(dpy, top);
    else if (cmd == 2 || cmd == 6 || cmd == 7) XIconifyWindow(dpy, top, DefaultScreen(dpy));
    else XMapRaised(dpy, top);
    XFlush(dpy);
    return was;
}

int SetForegroundWindow(void *hwnd)
{
    Window top = toplevel_of((Window)hwnd);
    if (!top) return 0;
    XRaiseWindow(dpy, top);
    XFlush(dpy);
    return 1;
}

/* A top-level window has no parent; a window inside one has the window it sits in. */
void *GetParent(void *hwnd)
{
    Window root, parent = 0, *children = NULL;
    unsigned int n;
    if (!hwnd || is_handle_of_toplevel((Window)hwnd)) return 0;
    if (!XQueryTree(display(), (Window)hwnd, &root, &parent, &children, &n)) return 0;
    if (children) XFree(children);
    return parent == root ? 0 : (void *)parent;
}

int IsChild(void *parent, void *hwnd)
{
    Window w = (Window)hwnd;
    while ((w = (Window)GetParent((void *)w)))
        if (w == (Window)parent) return 1;
    return 0;
}

void *WindowFromPoint(POINT pt)
{
    Window child = 0, root = root_window();
    int x, y;
    XTranslateCoordinates(dpy, root, root, pt.x, pt.y, &x, &y, &child);
    return (void *)(child ? handle_of(child) : root);
}

int GetCursorPos(POINT *pt)
{
    Window root, child;
    int wx, wy;
    unsigned int mask;
    return XQueryPointer(display(), root_window(), &root, &child, &pt->x, &pt->y, &wx, &wy, &mask);
}

/* Mouse capture, cursors, thread input and the screen saver have no X11 meaning here. */
void *SetCapture(void *hwnd) { return 0; }
long ReleaseCapture(void) { return 1; }
long SetCursor(void *cursor) { return 0; }
void *LoadCursorFromFileA(const char *file) { return (void *)(long)(access(file, R_OK) == 0); }
int GetWindowThreadProcessId(void *hwnd, void *pid) { return 1; }
int AttachThreadInput(int from, int to, int attach) { return 1; }

static int screenSaverActive = 1;
long SystemParametersInfoA(int action, int param, int *value, int winIni)
{
    if (action == 16) *value = screenSaverActive;
    else if (action == 17) screenSaverActive = param;
    return 1;
}
