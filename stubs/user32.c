/*
 * Stand-in for the five user32 functions that modMain.SetForm calls through modclsWinAPI for the
 * preview (/p <handle>): GetClientRect, GetWindowLongA, SetWindowLongA, SetParent, SetWindowPos.
 * user32 is Windows' and can't be had here; this library works on the X display that Mono's
 * Windows Forms uses. Under Mono a form's Handle is the id of its X client window, and that
 * window's parent is the form's top-level window: SetParent puts that top-level window inside the
 * given window, SetWindowPos moves, sizes and shows it there. Built as libuser32.so beside the exe,
 * where Mono finds it for DllImport "user32".
 */
#include <X11/Xlib.h>
#include <pthread.h>

typedef struct { int left, top, right, bottom; } RECT;

#define SWP_SHOWWINDOW 0x40

static struct { int hwnd, index, wert; } fensterwerte[16];
static int anzahl_werte;

static Display *anzeige(void)
{
    static Display *d;
    if (!d)
        d = XOpenDisplay(NULL);
    return d;
}

/* Das Fenster, in dem das Fenster w liegt (für ein Formular sein Hauptfenster). */
static Window elternfenster(Window w)
{
    Window wurzel, eltern = 0, *kinder = NULL;
    unsigned int n;
    if (!XQueryTree(anzeige(), w, &wurzel, &eltern, &kinder, &n))
        return 0;
    if (kinder)
        XFree(kinder);
    return eltern;
}

int GetClientRect(int hwnd, RECT *r)
{
    XWindowAttributes a;
    if (!anzeige() || !XGetWindowAttributes(anzeige(), hwnd, &a))
        return 0;
    r->left = 0;
    r->top = 0;
    r->right = a.width;
    r->bottom = a.height;
    return 1;
}

int GetWindowLongA(int hwnd, int index)
{
    for (int i = 0; i < anzahl_werte; i++)
        if (fensterwerte[i].hwnd == hwnd && fensterwerte[i].index == index)
            return fensterwerte[i].wert;
    return 0;
}

int SetWindowLongA(int hwnd, int index, int wert)
{
    int alt = GetWindowLongA(hwnd, index), i = 0;
    while (i < anzahl_werte && !(fensterwerte[i].hwnd == hwnd && fensterwerte[i].index == index))
        i++;
    if (i == anzahl_werte) {
        if (anzahl_werte == 16)
            return 0;
        anzahl_werte++;
    }
    fensterwerte[i].hwnd = hwnd;
    fensterwerte[i].index = index;
    fensterwerte[i].wert = wert;
    return alt;
}

int SetParent(int hwnd, int neues_eltern)
{
    Window haupt;
    if (!anzeige() || !(haupt = elternfenster(hwnd)))
        return 0;
    Window altes = elternfenster(haupt);
    XReparentWindow(anzeige(), haupt, neues_eltern, 0, 0);
    XSync(anzeige(), False);
    return (int)altes;
}

/* Ein Kindfenster bleibt, wo SetWindowPos es hinsetzt: verschiebt Mono das Hauptfenster danach
   selbst (Startposition, automatische Skalierung), setzt dieser Faden es zurück. */
static struct { Window fenster; int x, y, b, h; } gehalten;

static void *festhalten(void *unbenutzt)
{
    Display *d = XOpenDisplay(NULL);
    XEvent e;
    (void)unbenutzt;
    if (!d)
        return NULL;
    XSelectInput(d, gehalten.fenster, StructureNotifyMask);
    XMoveResizeWindow(d, gehalten.fenster, gehalten.x, gehalten.y, gehalten.b, gehalten.h);
    XFlush(d);
    for (;;) {
        XNextEvent(d, &e);
        if (e.type == DestroyNotify)
            break;
        if (e.type == ConfigureNotify &&
            (e.xconfigure.x != gehalten.x || e.xconfigure.y != gehalten.y ||
             e.xconfigure.width != gehalten.b || e.xconfigure.height != gehalten.h)) {
            XMoveResizeWindow(d, gehalten.fenster, gehalten.x, gehalten.y, gehalten.b, gehalten.h);
            XFlush(d);
        }
    }
    XCloseDisplay(d);
    return NULL;
}

int SetWindowPos(int hwnd, int nach, int x, int y, int cx, int cy, int flags)
{
    Window haupt;
    pthread_t faden;
    (void)nach;
    if (!anzeige() || !(haupt = elternfenster(hwnd)))
        return 0;
    XMoveResizeWindow(anzeige(), haupt, x, y, cx, cy);
    if (!gehalten.fenster) {
        gehalten.fenster = haupt;
        gehalten.x = x;
        gehalten.y = y;
        gehalten.b = cx;
        gehalten.h = cy;
        if (pthread_create(&faden, NULL, festhalten, NULL) == 0)
            pthread_detach(faden);
    }
    if (flags & SWP_SHOWWINDOW)
        XMapWindow(anzeige(), haupt);
    XSync(anzeige(), False);
    return 1;
}
