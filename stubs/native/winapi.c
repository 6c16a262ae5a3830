/*
 * Stand-in for the Windows user32 and gdi32 functions that src/Native/NativeMethods.vb declares
 * (those DLLs are not to be had off Windows). Mono loads this library in their place through the
 * dllmap in SolleVik.exe.config. Each function does only what its callers in FlatComboBox,
 * ToolBarControl, AlignButton, BorderButton, ColorButton and GraphicsUtils need to go on:
 * - the GDI drawing calls draw nothing (the drawing is cosmetic) and return success or a dummy
 *   handle;
 * - the window calls act on the X11 window that a Mono control handle is, through libX11 (opened
 *   at run time): client and window rectangles, the cursor position, and SetParent(hwnd, 0) with
 *   SetWindowLongA(GWL_EXSTYLE, WS_EX_TOOLWINDOW|WS_EX_TOPMOST), which turn a control into a
 *   top-level popup window, as the colour/border/alignment buttons use them;
 * - mouse capture is Mono's own business and is left alone.
 * Built by src/SolleVik.vbproj with: gcc -shared -fPIC -O2 -o libwinapi.so winapi.c
 */
#include <dlfcn.h>
#include <stdint.h>
#include <stddef.h>

typedef int32_t BOOL;
typedef struct { int32_t left, top, right, bottom; } RECT;
typedef struct { int32_t x, y; } POINT;

/* ---- libX11, opened at run time so that the build needs no X11 headers ---- */

typedef struct _XDisplay Display;
typedef unsigned long Window;
typedef int (*XErrorHandler)(Display *, void *);
typedef struct {                /* XSetWindowAttributes */
    unsigned long background_pixmap, background_pixel, border_pixmap, border_pixel;
    int bit_gravity, win_gravity, backing_store;
    unsigned long backing_planes, backing_pixel;
    int save_under;
    long event_mask, do_not_propagate_mask;
    int override_redirect;
    unsigned long colormap, cursor;
} XSetWindowAttributes;
#define CWOverrideRedirect (1L << 9)

static Display *dpy;
static Display *(*pXOpenDisplay)(const char *);
static Window (*pXDefaultRootWindow)(Display *);
static int (*pXGetGeometry)(Display *, Window, Window *, int *, int *, unsigned *, unsigned *, unsigned *, unsigned *);
static int (*pXTranslateCoordinates)(Display *, Window, Window, int, int, int *, int *, Window *);
static int (*pXQueryPointer)(Display *, Window, Window *, Window *, int *, int *, int *, int *, unsigned *);
static int (*pXQueryTree)(Display *, Window, Window *, Window *, Window **, unsigned *);
static int (*pXReparentWindow)(Display *, Window, Window, int, int);
static int (*pXChangeWindowAttributes)(Display *, Window, unsigned long, XSetWindowAttributes *);
static int (*pXFree)(void *);
static int (*pXSync)(Display *, int);
static XErrorHandler (*pXSetErrorHandler)(XErrorHandler);
static XErrorHandler oldHandler;
static int failed;

static int ignoreError(Display *d, void *e) { failed = 1; return 0; }

/* Opens the display and routes X errors (a window that is gone) away from the process. */
static int begin(void)
{
    if (!dpy) {
        void *x = dlopen("libX11.so.6", RTLD_NOW | RTLD_GLOBAL);
        if (!x) return 0;
        pXOpenDisplay = (Display *(*)(const char *))dlsym(x, "XOpenDisplay");
        pXDefaultRootWindow = (Window (*)(Display *))dlsym(x, "XDefaultRootWindow");
        pXGetGeometry = (int (*)(Display *, Window, Window *, int *, int *, unsigned *, unsigned *, unsigned *, unsigned *))dlsym(x, "XGetGeometry");
        pXTranslateCoordinates = (int (*)(Display *, Window, Window, int, int, int *, int *, Window *))dlsym(x, "XTranslateCoordinates");
        pXQueryPointer = (int (*)(Display *, Window, Window *, Window *, int *, int *, int *, int *, unsigned *))dlsym(x, "XQueryPointer");
        pXQueryTree = (int (*)(Display *, Window, Window *, Window *, Window **, unsigned *))dlsym(x, "XQueryTree");
        pXReparentWindow = (int (*)(Display *, Window, Window, int, int))dlsym(x, "XReparentWindow");
        pXChangeWindowAttributes = (int (*)(Display *, Window, unsigned long, XSetWindowAttributes *))dlsym(x, "XChangeWindowAttributes");
        pXFree = (int (*)(void *))dlsym(x, "XFree");
        pXSync = (int (*)(Display *, int))dlsym(x, "XSync");
        pXSetErrorHandler = (XErrorHandler (*)(XErrorHandler))dlsym(x, "XSetErrorHandler");
        if (!pXOpenDisplay || !pXSetErrorHandler || !(dpy = pXOpenDisplay(NULL))) return 0;
    }
    failed = 0;
    oldHandler = pXSetErrorHandler(ignoreError);
    return 1;
}

static int end(void)
{
    pXSync(dpy, 0);
    pXSetErrorHandler(oldHandler);
    return !failed;
}

/* The window a control handle's client window sits in (Mono's "whole" window). */
static Window frameOf(Window w)
{
    Window root, parent = 0, *children = NULL;
    unsigned n;
    if (pXQueryTree(dpy, w, &root, &parent, &children, &n) && children) pXFree(children);
    return parent;
}

/* ---- user32 ---- */

BOOL GetClientRect(int32_t hwnd, RECT *r)
{
    Window root;
    int x, y;
    unsigned w = 0, h = 0, border, depth;
    r->left = r->top = r->right = r->bottom = 0;
    if (!begin()) return 0;
    pXGetGeometry(dpy, (Window)(uint32_t)hwnd, &root, &x, &y, &w, &h, &border, &depth);
    if (!end()) return 0;
    r->right = (int32_t)w;
    r->bottom = (int32_t)h;
    return 1;
}

int32_t GetWindowRect(int32_t hwnd, RECT *r)
{
    Window root, child;
    int x, y, sx = 0, sy = 0;
    unsigned w = 0, h = 0, border, depth;
    r->left = r->top = r->right = r->bottom = 0;
    if (!begin()) return 0;
    pXGetGeometry(dpy, (Window)(uint32_t)hwnd, &root, &x, &y, &w, &h, &border, &depth);
    pXTranslateCoordinates(dpy, (Window)(uint32_t)hwnd, pXDefaultRootWindow(dpy), 0, 0, &sx, &sy, &child);
    if (!end()) return 0;
    r->left = sx;
    r->top = sy;
    r->right = sx + (int32_t)w;
    r->bottom = sy + (int32_t)h;
    return 1;
}

BOOL GetCursorPos(POINT *p)
{
    Window root, child;
    int rx = 0, ry = 0, wx, wy;
    unsigned mask;
    p->x = p->y = 0;
    if (!begin()) return 0;
    pXQueryPointer(dpy, pXDefaultRootWindow(dpy), &root, &child, &rx, &ry, &wx, &wy, &mask);
    if (!end()) return 0;
    p->x = rx;
    p->y = ry;
    return 1;
}

/* SetParent(hwnd, 0) makes the control a top-level window, placed in screen coordinates. */
int32_t SetParent(int32_t hwnd, int32_t newParent)
{
    Window frame, oldParent, child;
    int sx = 0, sy = 0;
    if (newParent != 0 || !begin()) return 0;
    frame = frameOf((Window)(uint32_t)hwnd);
    oldParent = frame ? frameOf(frame) : 0;
    if (frame) {
        pXTranslateCoordinates(dpy, frame, pXDefaultRootWindow(dpy), 0, 0, &sx, &sy, &child);
        pXReparentWindow(dpy, frame, pXDefaultRootWindow(dpy), sx, sy);
    }
    end();
    return (int32_t)oldParent;
}

/* Only GWL_EXSTYLE with WS_EX_TOPMOST/WS_EX_TOOLWINDOW is acted on: the window is kept from the
   window manager, as a popup. */
int32_t SetWindowLongA(int32_t hwnd, int32_t index, int32_t value)
{
    XSetWindowAttributes a;
    Window frame;
    if (index != -20 || !(value & 0x88) || !begin()) return 0;
    frame = frameOf((Window)(uint32_t)hwnd);
    a.override_redirect = 1;
    if (frame) pXChangeWindowAttributes(dpy, frame, CWOverrideRedirect, &a);
    end();
    return 0;
}

/* LB_GETITEMHEIGHT: the height Mono gives the items of FlatComboBox's list (its ItemHeight). */
int32_t SendMessageA(int32_t hwnd, int32_t msg, int32_t wParam, int32_t *lParam)
{
    return msg == 0x1A1 ? 12 : 0;
}

int32_t GetCapture(void) { return 0; }
int32_t SetCapture(int32_t hwnd) { return 0; }
BOOL ReleaseCapture(void) { return 1; }

int32_t SetRect(RECT *r, int32_t left, int32_t top, int32_t right, int32_t bottom)
{
    r->left = left;
    r->top = top;
    r->right = right;
    r->bottom = bottom;
    return 1;
}

BOOL DrawEdge(intptr_t hdc, RECT *r, int32_t edge, int32_t flags) { return 1; }
BOOL DrawIconEx(intptr_t hdc, int32_t x, int32_t y, int32_t icon, int32_t w, int32_t h, int32_t step, int32_t brush, int32_t flags) { return 1; }
BOOL DrawStateA(intptr_t hdc, intptr_t brush, int32_t proc, int32_t data, int32_t wData, int32_t x, int32_t y, int32_t w, int32_t h, int32_t flags) { return 1; }
int32_t DrawTextA(intptr_t hdc, const char *text, int32_t count, RECT *r, int32_t format) { return r->bottom - r->top; }

/* ---- gdi32 ---- */

#define DUMMY ((intptr_t)1)

BOOL BitBlt(intptr_t hdc, int32_t x, int32_t y, int32_t w, int32_t h, intptr_t src, int32_t sx, int32_t sy, int32_t rop) { return 1; }
BOOL StretchBlt(intptr_t hdc, int32_t x, int32_t y, int32_t w, int32_t h, intptr_t src, int32_t sx, int32_t sy, int32_t sw, int32_t sh, int32_t rop) { return 1; }
intptr_t CreateCompatibleDC(intptr_t hdc) { return DUMMY; }
intptr_t CreateCompatibleBitmap(intptr_t hdc, int32_t w, int32_t h) { return DUMMY; }
intptr_t CreateFontA(int32_t h, int32_t w, int32_t esc, int32_t orient, int32_t weight, int32_t italic, int32_t underline, int32_t strike, int32_t charset, int32_t outPrec, int32_t clipPrec, int32_t quality, int32_t pitch, const char *face) { return DUMMY; }
intptr_t CreatePen(int32_t style, int32_t width, int32_t color) { return DUMMY; }
intptr_t CreateSolidBrush(int32_t color) { return DUMMY; }
intptr_t GetStockObject(int32_t index) { return DUMMY; }
intptr_t SelectObject(intptr_t hdc, intptr_t obj) { return DUMMY; }
BOOL DeleteDC(intptr_t hdc) { return 1; }
BOOL DeleteObject(intptr_t obj) { return 1; }
int32_t GetDeviceCaps(intptr_t hdc, int32_t index) { return (index == 88 || index == 90) ? 96 : 0; }
int32_t SetBkMode(intptr_t hdc, int32_t mode) { return 2; }
int32_t SetStretchBltMode(intptr_t hdc, int32_t mode) { return 1; }
int32_t SetPixelV(int32_t hdc, int32_t x, int32_t y, int32_t color) { return 1; }
BOOL Rectangle(intptr_t hdc, int32_t l, int32_t t, int32_t r, int32_t b) { return 1; }
BOOL MoveToEx(intptr_t hdc, int32_t x, int32_t y, POINT *old) { if (old) old->x = old->y = 0; return 1; }
BOOL LineTo(intptr_t hdc, int32_t x, int32_t y) { return 1; }
