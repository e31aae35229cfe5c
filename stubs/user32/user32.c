/* Stand-in for Windows' user32.dll on X11: the two entry points that Form1.vb calls.
 * FindWindowA finds a top-level window by its exact title; PostMessageA sends WM_CLOSE the X way.
 * Mono loads it for "user32.dll" as libuser32.so (LD_LIBRARY_PATH points at this folder). */
#include <X11/Xlib.h>
#include <X11/Xatom.h>
#include <X11/Xutil.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define WM_CLOSE 0x10

static int x_error;

static int ignore_error(Display *d, XErrorEvent *e) { (void)d; (void)e; x_error = 1; return 0; }

/* Whether the window's name (_NET_WM_NAME, else WM_NAME, in UTF-8) is exactly title. */
static int has_title(Display *d, Window w, const char *title)
{
    Atom type = None; int format; unsigned long n = 0, after; unsigned char *name = NULL; int same = 0;
    XGetWindowProperty(d, w, XInternAtom(d, "_NET_WM_NAME", False), 0, 4096, False,
        XInternAtom(d, "UTF8_STRING", False), &type, &format, &n, &after, &name);
    if (name && n > 0) same = strlen((char *)name) == n && strcmp((char *)name, title) == 0;
    if (name) XFree(name);
    if (n > 0) return same;
    XTextProperty prop; char **list; int count;
    if (XGetWMName(d, w, &prop) && prop.value) {
        if (Xutf8TextPropertyToTextList(d, &prop, &list, &count) >= Success && count > 0) {
            same = strcmp(list[0], title) == 0;
            XFreeStringList(list);
        }
        XFree(prop.value);
    }
    return same;
}

/* The client window of a root child: itself, or the first window below it that a window manager
 * has given WM_STATE (a frame holds the client). */
static Window client_of(Display *d, Window w, Atom wm_state, int depth)
{
    Atom type = None; int format; unsigned long n, after; unsigned char *data = NULL;
    XGetWindowProperty(d, w, wm_state, 0, 0, False, AnyPropertyType, &type, &format, &n, &after, &data);
    if (data) XFree(data);
    if (type != None) return w;
    if (depth > 3) return 0;
    Window root, parent, *children, found = 0; unsigned int count;
    if (!XQueryTree(d, w, &root, &parent, &children, &count)) return 0;
    for (unsigned int i = 0; i < count && !found; i++) found = client_of(d, children[i], wm_state, depth + 1);
    if (children) XFree(children);
    return found;
}

/* Kept open so that it hears when a found window is destroyed: X may give its id to the next
 * program's window at once (a RESTART's), which a handle of the gone window must not reach. */
static Display *display;
static Window found_window;
static int found_destroyed;

static Display *open_display(void) { return display ? display : (display = XOpenDisplay(NULL)); }

int FindWindowA(const char *class_name, const char *title)
{
    (void)class_name;
    Display *d = open_display();
    if (!d || !title) return 0;
    int (*old)(Display *, XErrorEvent *) = XSetErrorHandler(ignore_error);
    Atom wm_state = XInternAtom(d, "WM_STATE", False);
    Window root, parent, *children, found = 0; unsigned int count;
    if (XQueryTree(d, DefaultRootWindow(d), &root, &parent, &children, &count)) {
        for (unsigned int i = 0; i < count && !found; i++) {
            Window c = client_of(d, children[i], wm_state, 0);
            if (!c) c = children[i];
            if (has_title(d, c, title)) found = c;
        }
        if (children) XFree(children);
    }
    if (found) {
        XSelectInput(d, found, StructureNotifyMask);
        found_window = found;
        found_destroyed = 0;
    }
    XSync(d, False);
    XSetErrorHandler(old);
    return (int)found;
}

intptr_t PostMessageA(intptr_t hwnd, int msg, int wparam, intptr_t lparam)
{
    (void)wparam; (void)lparam;
    Display *d = open_display();
    if (!d || hwnd == 0 || msg != WM_CLOSE) return 0;
    int (*old)(Display *, XErrorEvent *) = XSetErrorHandler(ignore_error);
    XEvent e;
    XSync(d, False);
    while (XPending(d)) {
        XNextEvent(d, &e);
        if (e.type == DestroyNotify && e.xdestroywindow.window == found_window) found_destroyed = 1;
    }
    x_error = 0;
    XWindowAttributes attributes;
    int sent = !((Window)hwnd == found_window && found_destroyed)
        && XGetWindowAttributes(d, (Window)hwnd, &attributes) != 0;
    if (sent) {
        memset(&e, 0, sizeof e);
        e.xclient.type = ClientMessage;
        e.xclient.window = (Window)hwnd;
        e.xclient.message_type = XInternAtom(d, "WM_PROTOCOLS", False);
        e.xclient.format = 32;
        e.xclient.data.l[0] = (long)XInternAtom(d, "WM_DELETE_WINDOW", False);
        e.xclient.data.l[1] = CurrentTime;
        XSendEvent(d, (Window)hwnd, False, NoEventMask, &e);
    }
    XSync(d, False);
    sent = sent && !x_error;
    XSetErrorHandler(old);
    return sent;
}
