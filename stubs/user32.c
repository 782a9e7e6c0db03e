/* Stand-in for Windows' user32.dll: the few functions that OSMgrabber declares and calls, done on
   the X server with Xlib and XTest. Built as libuser32.so; Mono loads it for "user32" and
   "user32.dll" when this folder is on LD_LIBRARY_PATH. A window handle is an X window id. */
#include <string.h>
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <X11/Xutil.h>
#include <X11/extensions/XTest.h>

#define MOUSEEVENTF_MOVE 1
#define MOUSEEVENTF_LEFTDOWN 2
#define MOUSEEVENTF_LEFTUP 4

typedef struct { int left, top, right, bottom; } RECT;

static Display *dpy;

static Display *display(void)
{
    if (!dpy) dpy = XOpenDisplay(NULL);
    return dpy;
}

/* The top-level windows, bottom to top, as the X server stacks them. */
static Window *toplevels(unsigned int *n)
{
    Window root, parent, *kids = NULL;
    Display *d = display();
    if (!XQueryTree(d, DefaultRootWindow(d), &root, &parent, &kids, n)) *n = 0;
    return kids;
}

/* The child of the root window that holds w. */
static Window toplevel_of(Window w)
{
    Window root, parent, *kids;
    unsigned int n;
    while (w) {
        if (!XQueryTree(display(), w, &root, &parent, &kids, &n)) return 0;
        if (kids) XFree(kids);
        if (parent == root) return w;
        w = parent;
    }
    return 0;
}

void *GetForegroundWindow(void)
{
    Window w;
    int revert;
    XGetInputFocus(display(), &w, &revert);
    if (w == None || w == PointerRoot) return 0;
    return (void *)toplevel_of(w);
}

/* cmd 0: the top-level window highest in the stack; cmd 2: the one below hwnd; 0 for none. */
void *GetWindow(void *hwnd, int cmd)
{
    unsigned int n, i;
    Window *kids = toplevels(&n), found = 0;
    if (cmd == 0 && n > 0) found = kids[n - 1];
    if (cmd == 2)
        for (i = 1; i < n; i++)
            if (kids[i] == (Window)hwnd) found = kids[i - 1];
    if (kids) XFree(kids);
    return (void *)found;
}

/* Mono hands the VB Declare buffer over as 8-bit characters: one byte a character, then a 0. */
int GetWindowText(void *hwnd, char *text, int cch)
{
    Atom utf8 = XInternAtom(display(), "UTF8_STRING", False), type;
    int format, len = 0;
    unsigned long count, after;
    unsigned char *name = NULL;
    char *plain = NULL;
    if (cch < 1) return 0;
    if (XGetWindowProperty(dpy, (Window)hwnd, XInternAtom(dpy, "_NET_WM_NAME", False), 0, 1024,
                           False, utf8, &type, &format, &count, &after, &name) == Success && name) {
        len = (int)count;
    } else if (XFetchName(dpy, (Window)hwnd, &plain) && plain) {
        name = (unsigned char *)plain;
        len = (int)strlen(plain);
    }
    if (len > cch - 1) len = cch - 1;
    if (name) memcpy(text, name, len);
    text[len] = 0;
    if (plain) XFree(plain); else if (name) XFree(name);
    return len;
}

int GetWindowRect(void *hwnd, RECT *r)
{
    XWindowAttributes a;
    Window child;
    int x, y;
    if (!XGetWindowAttributes(display(), (Window)hwnd, &a)) return 0;
    XTranslateCoordinates(dpy, (Window)hwnd, DefaultRootWindow(dpy), 0, 0, &x, &y, &child);
    r->left = x;
    r->top = y;
    r->right = x + a.width;
    r->bottom = y + a.height;
    return 1;
}

/* With no window manager here, the keyboard then follows the pointer, so the program's own
   windows still get what is typed into them. */
void SetForegroundWindow(void *hwnd)
{
    XRaiseWindow(display(), (Window)hwnd);
    XSetInputFocus(dpy, PointerRoot, RevertToPointerRoot, CurrentTime);
    XSync(dpy, False);
}

void SetCursorPos(int x, int y)
{
    XTestFakeMotionEvent(display(), -1, x, y, CurrentTime);
    XSync(dpy, False);
}

/* A relative move is made as an absolute one from the pointer's place, so the X server's
   pointer acceleration leaves it exact. */
void mouse_event(int flags, int dx, int dy, int data, int extra)
{
    Window root, child;
    int x, y, wx, wy;
    unsigned int mask;
    Display *d = display();
    if (flags & MOUSEEVENTF_MOVE) {
        XQueryPointer(d, DefaultRootWindow(d), &root, &child, &x, &y, &wx, &wy, &mask);
        XTestFakeMotionEvent(d, -1, x + dx, y + dy, CurrentTime);
    }
    if (flags & MOUSEEVENTF_LEFTDOWN) XTestFakeButtonEvent(d, 1, True, CurrentTime);
    if (flags & MOUSEEVENTF_LEFTUP) XTestFakeButtonEvent(d, 1, False, CurrentTime);
    XSync(d, False);
}
