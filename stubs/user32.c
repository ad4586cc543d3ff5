/* Stand-in for Windows' user32.dll, for the preview job under X11: the calls SetForm makes,
   done with Xlib. A Mono form's handle is its client window; its X parent is the form's
   top-level window, which is the one reparented and moved. */
#include <X11/Xlib.h>

typedef struct { int left, top, right, bottom; } RECT;
static Display *dpy;
static struct { long wnd; int index, value; } longs[64];
static int nlongs;

static Display *display(void) { if (!dpy) dpy = XOpenDisplay(NULL); return dpy; }

static Window toplevel(Window w) {
    Window root, parent, *children; unsigned int n;
    if (!XQueryTree(display(), w, &root, &parent, &children, &n)) return w;
    if (children) XFree(children);
    return parent == root ? w : parent;
}

int GetClientRect(int hwnd, RECT *rc) {
    XWindowAttributes a;
    if (!XGetWindowAttributes(display(), hwnd, &a)) return 0;
    rc->left = rc->top = 0; rc->right = a.width; rc->bottom = a.height;
    return 1;
}

int GetWindowLong(int hwnd, int index) {
    for (int i = 0; i < nlongs; i++)
        if (longs[i].wnd == hwnd && longs[i].index == index) return longs[i].value;
    return 0;
}

int SetWindowLong(int hwnd, int index, int value) {
    int i = 0, old;
    while (i < nlongs && !(longs[i].wnd == hwnd && longs[i].index == index)) i++;
    if (i == 64) return 0;
    if (i == nlongs) { nlongs++; longs[i].wnd = hwnd; longs[i].index = index; longs[i].value = 0; }
    old = longs[i].value; longs[i].value = value;
    return old;
}

int SetParent(int child, int parent) {
    XReparentWindow(display(), toplevel(child), parent, 0, 0);
    XFlush(dpy);
    return 1;
}

int SetWindowPos(int hwnd, int after, int x, int y, int cx, int cy, int flags) {
    Window w = toplevel(hwnd);
    XMoveResizeWindow(display(), w, x, y, cx, cy);
    if (flags & 0x40) XMapWindow(dpy, w);
    XFlush(dpy);
    return 1;
}
