/*
 * Stands in for Windows' user32.dll under Mono on Linux (X11). The programs' .config files map
 * user32 to this library with Mono's dllmap (user32.dllmap.config). Each function does what its
 * callers need here:
 * - RegisterWindowMessageA: the same id (0xC000..0xFFFF) for the same name in every process.
 * - BroadcastSystemMessageA: posts the message to the top-level windows on the X display, as the
 *   X ClientMessage by which Mono's X11 driver carries a posted message to a window's WndProc.
 * - BringWindowToTop: raises the window's top-level X window.
 * - ExitWindowsEx: only records the request in a log file; it never restarts or shuts down.
 * - SendMessage, GetScrollInfo, GetSystemMenu, EnableMenuItem: do nothing and return 0.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <time.h>
#include <X11/Xlib.h>

/* FNV-1a hash of the name, case-insensitive as Windows' message names are. */
int RegisterWindowMessageA(const char *name)
{
    unsigned int h = 2166136261u;
    for (; name && *name; name++)
        h = (h ^ (unsigned char)tolower((unsigned char)*name)) * 16777619u;
    return 0xC000 + (int)(h % 0x4000);
}

/* Mono's X11 driver sets WM_PROTOCOLS on the X window of each top-level form; that window's
 * first child is the form's client window, its Handle. A posted message is a ClientMessage of
 * type _SWF_PostMessageAtom holding handle, msg, wParam and lParam. Windows without
 * WM_PROTOCOLS (a window manager's frames) are searched for such windows inside them. */
static void post_to_top_levels(Display *d, Window w, Atom type, unsigned int msg, long wParam, long lParam)
{
    Window root, parent, *children = NULL, *inner = NULL;
    unsigned int n = 0, m = 0, i;
    Atom *protocols;
    int count;
    if (!XQueryTree(d, w, &root, &parent, &children, &n))
        return;
    for (i = 0; i < n; i++) {
        if (!XGetWMProtocols(d, children[i], &protocols, &count)) {
            post_to_top_levels(d, children[i], type, msg, wParam, lParam);
            continue;
        }
        XFree(protocols);
        if (XQueryTree(d, children[i], &root, &parent, &inner, &m) && m > 0) {
            XEvent ev = {0};
            ev.xclient.type = ClientMessage;
            ev.xclient.window = children[i];
            ev.xclient.message_type = type;
            ev.xclient.format = 32;
            ev.xclient.data.l[0] = (long)inner[0];
            ev.xclient.data.l[1] = (long)msg;
            ev.xclient.data.l[2] = wParam;
            ev.xclient.data.l[3] = lParam;
            XSendEvent(d, children[i], False, NoEventMask, &ev);
        }
        if (inner)
            XFree(inner);
    }
    if (children)
        XFree(children);
}

/* The callers' Declares pass dwFlags, the recipients ByRef, the message as a 64-bit Long (its
 * low 32 bits are the message), and 32-bit wParam and lParam. The message is always posted. */
int BroadcastSystemMessageA(int dwFlags, int *pdwRecipients, unsigned int uiMessage, int wParam, int lParam)
{
    Display *d = XOpenDisplay(NULL);
    if (!d)
        return -1;
    post_to_top_levels(d, DefaultRootWindow(d), XInternAtom(d, "_SWF_PostMessageAtom", False), uiMessage, wParam, lParam);
    XCloseDisplay(d);
    return 1;
}

/* hWnd is a Mono client window: raise the top-level window that holds it. */
int BringWindowToTop(void *hWnd)
{
    Window w = (Window)hWnd, root, parent = 0, *children = NULL;
    unsigned int n;
    Display *d = XOpenDisplay(NULL);
    if (!d)
        return 0;
    while (XQueryTree(d, w, &root, &parent, &children, &n) && parent != root) {
        if (children)
            XFree(children);
        children = NULL;
        w = parent;
    }
    if (children)
        XFree(children);
    XRaiseWindow(d, w);
    XCloseDisplay(d);
    return 1;
}

/* Appends the request to $USER32STUB_LOG (default /tmp/user32stub.log). Nothing else. */
int ExitWindowsEx(unsigned int uFlags, unsigned int dwReason)
{
    const char *path = getenv("USER32STUB_LOG");
    FILE *f = fopen(path ? path : "/tmp/user32stub.log", "a");
    if (!f)
        return 0;
    fprintf(f, "%ld ExitWindowsEx uFlags=0x%x dwReason=0x%x (recorded only)\n", (long)time(NULL), uFlags, dwReason);
    fclose(f);
    return 1;
}

void *SendMessage(void *hWnd, int msg, long wParam, long lParam) { return 0; }
int GetScrollInfo(void *hWnd, int fnBar, void *lpsi) { return 0; }
void *GetSystemMenu(void *hWnd, int bRevert) { return 0; }
int EnableMenuItem(void *hMenu, int uIDEnableItem, int uEnable) { return 0; }
