/* Stand-in for the Windows user32 functions that Daltedor (013) calls: SendMessage (a second
 * start signals the first instance's window), SetForegroundWindow and mouse_event (tray icon).
 * Under Mono's X11 Windows Forms a window handle is its X window, and a ClientMessage of type
 * _SWF_PostMessageAtom to it is delivered to that window's WndProc as the message
 * (hwnd, msg, wParam, lParam). libX11 / libXtst are opened at run time, so no X headers or
 * link flags are needed. Built into libwinapi.so; Daltedor.exe.config maps "user32" to it. */
#include <dlfcn.h>
#include <string.h>

typedef unsigned long XID;
typedef struct {
    int type;
    unsigned long serial;
    int send_event;
    void *display;
    XID window;
    XID message_type;
    int format;
    long l[5];
} client_message_t;
typedef union { client_message_t xclient; long pad[24]; } xevent_t;

#define ClientMessage 33
#define SubstructureNotifyMask (1L << 19)
#define SubstructureRedirectMask (1L << 20)

static void *x11(void) {
    static void *lib;
    if (!lib) lib = dlopen("libX11.so.6", RTLD_NOW | RTLD_GLOBAL);
    return lib;
}

#define XFN(ret, name, args) ret (*name) args = (ret (*) args) dlsym(x11(), #name)

static int send_client_message(XID target, XID window, const char *atom, long mask,
                               long l0, long l1, long l2, long l3) {
    if (!x11()) return 0;
    XFN(void *, XOpenDisplay, (const char *));
    XFN(XID, XInternAtom, (void *, const char *, int));
    XFN(int, XSendEvent, (void *, XID, int, long, xevent_t *));
    XFN(int, XFlush, (void *));
    XFN(int, XCloseDisplay, (void *));
    void *d = XOpenDisplay(NULL);
    if (!d) return 0;
    xevent_t ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.window = window;
    ev.xclient.message_type = XInternAtom(d, atom, 0);
    ev.xclient.format = 32;
    ev.xclient.l[0] = l0; ev.xclient.l[1] = l1; ev.xclient.l[2] = l2; ev.xclient.l[3] = l3;
    int ok = XSendEvent(d, target, 0, mask, &ev);
    XFlush(d);
    XCloseDisplay(d);
    return ok;
}

/* Posts the message to the window; the answer of a real SendMessage is not waited for. */
int SendMessage(long hWnd, unsigned int msg, unsigned int wParam, unsigned int lParam) {
    XID w = (unsigned int) hWnd;
    send_client_message(w, w, "_SWF_PostMessageAtom", 0, (long) w, msg, wParam, lParam);
    return 0;
}

/* The head of Xlib's Display as its public header shows it: private4 is the resource id mask,
 * whose complement gives the bits that name the client (the program) of a window. */
typedef struct { void *ext_data, *private1; int fd, private2, major, minor; char *vendor; XID private3, private4; } display_head_t;

/* Raises the window's top-level window and asks the window manager to activate it. The program's
 * own top-level windows that were above it (its dialogs: Mono marks a ShowDialog window neither
 * WM_TRANSIENT_FOR nor owned) are raised again after it, so they stay on top as owned windows do. */
int SetForegroundWindow(long hWnd) {
    if (!x11()) return 0;
    XFN(void *, XOpenDisplay, (const char *));
    XFN(int, XQueryTree, (void *, XID, XID *, XID *, XID **, unsigned int *));
    XFN(int, XRaiseWindow, (void *, XID));
    XFN(int, XFree, (void *));
    XFN(int, XCloseDisplay, (void *));
    void *d = XOpenDisplay(NULL);
    if (!d) return 0;
    XID w = (unsigned int) hWnd, root = 0, parent = 0, *children = NULL;
    unsigned int n = 0, i, above = 0;
    while (XQueryTree(d, w, &root, &parent, &children, &n)) {
        if (children) XFree(children);
        if (parent == root || parent == 0) break;
        w = parent;
    }
    XID client = ~((display_head_t *) d)->private4;
    children = NULL;
    if (XQueryTree(d, root, &root, &parent, &children, &n) && children) {
        for (i = 0; i < n && children[i] != w; i++) {}
        for (i++; i < n; i++)
            if ((children[i] & client) == (w & client)) children[above++] = children[i];
    }
    XRaiseWindow(d, w);
    for (i = 0; i < above; i++) XRaiseWindow(d, children[i]);
    if (children) XFree(children);
    XCloseDisplay(d);
    send_client_message(root, w, "_NET_ACTIVE_WINDOW", SubstructureNotifyMask | SubstructureRedirectMask, 2, 0, 0, 0);
    return 1;
}

#define MOUSEEVENTF_LEFTDOWN 0x02
#define MOUSEEVENTF_LEFTUP 0x04
#define MOUSEEVENTF_RIGHTDOWN 0x08
#define MOUSEEVENTF_RIGHTUP 0x10
#define MOUSEEVENTF_MIDDLEDOWN 0x20
#define MOUSEEVENTF_MIDDLEUP 0x40

/* Presses and releases mouse buttons where the pointer is, through the XTest extension. */
void mouse_event(int dwFlags, int dx, int dy, int dwData, int dwExtraInfo) {
    static const struct { int flag; unsigned int button; int press; } map[] = {
        { MOUSEEVENTF_LEFTDOWN, 1, 1 }, { MOUSEEVENTF_LEFTUP, 1, 0 },
        { MOUSEEVENTF_MIDDLEDOWN, 2, 1 }, { MOUSEEVENTF_MIDDLEUP, 2, 0 },
        { MOUSEEVENTF_RIGHTDOWN, 3, 1 }, { MOUSEEVENTF_RIGHTUP, 3, 0 },
    };
    void *xtst = dlopen("libXtst.so.6", RTLD_NOW);
    if (!x11() || !xtst) return;
    XFN(void *, XOpenDisplay, (const char *));
    XFN(int, XFlush, (void *));
    XFN(int, XCloseDisplay, (void *));
    int (*XTestFakeButtonEvent)(void *, unsigned int, int, unsigned long) =
        (int (*)(void *, unsigned int, int, unsigned long)) dlsym(xtst, "XTestFakeButtonEvent");
    void *d = XOpenDisplay(NULL);
    if (!d || !XTestFakeButtonEvent) return;
    for (unsigned int i = 0; i < sizeof map / sizeof map[0]; i++)
        if (dwFlags & map[i].flag) XTestFakeButtonEvent(d, map[i].button, map[i].press, 0);
    XFlush(d);
    XCloseDisplay(d);
}
