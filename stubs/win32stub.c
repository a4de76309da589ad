/*
 * Stand-in for the Windows calls that Module1 declares from user32.dll and gdi32.dll.
 * They do not exist under Mono on Linux; src/App.config maps both DLL names to this library
 * (os="!windows"). Screen DCs are X drawables (the root window for GetDC(0)); a destination DC is
 * what Mono's Graphics.GetHdc() hands out, libgdiplus's GpGraphics pointer.
 */
#include <stdlib.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>

typedef struct { int left, top, right, bottom; } RECT;
/* libgdiplus's GpGraphics begins with its backend, then the cairo context */
typedef struct { int backend; void *ct; } GpGraphicsHead;

int GdipGetDC(void *graphics, void **hdc);
int GdipReleaseDC(void *graphics, void *hdc);
int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, unsigned char *scan0, void **bitmap);
int GdipDrawImageRectI(void *graphics, void *image, int x, int y, int width, int height);
int GdipDisposeImage(void *image);
void cairo_save(void *cr);
void cairo_restore(void *cr);
void cairo_identity_matrix(void *cr);
void cairo_clip_extents(void *cr, double *x1, double *y1, double *x2, double *y2);

#define PixelFormat32bppARGB 0x26200A
#define HORZSIZE 4
#define VERTSIZE 6

static Display *_Dpy;

static Display *dpy(void)
{
    if (!_Dpy) _Dpy = XOpenDisplay(NULL);
    return _Dpy;
}

void *GetDC(void *hwnd)
{
    if (!dpy()) return NULL;
    return hwnd ? hwnd : (void *)DefaultRootWindow(_Dpy);
}

void *GetWindowDC(void *hwnd)
{
    return GetDC(hwnd);
}

void *ReleaseDC(void *hwnd, void *hdc)
{
    return (void *)1;
}

/* The top-level window that holds the input focus; with PointerRoot focus, the one under the pointer */
void *GetForegroundWindow(void)
{
    Window w, root, parent, *kids, child;
    int revert, rx, ry, wx, wy;
    unsigned int n, mask;
    if (!dpy()) return NULL;
    XGetInputFocus(_Dpy, &w, &revert);
    if (w == None || w == PointerRoot) {
        XQueryPointer(_Dpy, DefaultRootWindow(_Dpy), &root, &child, &rx, &ry, &wx, &wy, &mask);
        return (void *)(child ? child : root);
    }
    while (XQueryTree(_Dpy, w, &root, &parent, &kids, &n)) {
        if (kids) XFree(kids);
        if (parent == root || parent == None) break;
        w = parent;
    }
    return (void *)w;
}

int GetWindowRect(void *hwnd, RECT *r)
{
    XWindowAttributes a;
    Window child;
    int x, y;
    if (!dpy() || !XGetWindowAttributes(_Dpy, (Window)hwnd, &a)) return 0;
    XTranslateCoordinates(_Dpy, (Window)hwnd, DefaultRootWindow(_Dpy), 0, 0, &x, &y, &child);
    r->left = x;
    r->top = y;
    r->right = x + a.width;
    r->bottom = y + a.height;
    return 1;
}

/* Copies the source drawable's pixels (read from the root window, clipped to the screen) onto the destination graphics */
int BitBlt(void *hDestDC, int x, int y, int w, int h, void *hSrcDC, int xSrc, int ySrc, int rop)
{
    Window root, child;
    XWindowAttributes a;
    XImage *img;
    unsigned int *buf;
    void *bmp, *hdc;
    int i, j, sx, sy;
    if (!dpy() || w <= 0 || h <= 0) return 0;
    root = DefaultRootWindow(_Dpy);
    XTranslateCoordinates(_Dpy, (Window)hSrcDC, root, xSrc, ySrc, &sx, &sy, &child);
    XGetWindowAttributes(_Dpy, root, &a);
    if (sx < 0) { x -= sx; w += sx; sx = 0; }
    if (sy < 0) { y -= sy; h += sy; sy = 0; }
    if (sx + w > a.width) w = a.width - sx;
    if (sy + h > a.height) h = a.height - sy;
    if (w <= 0 || h <= 0) return 0;
    img = XGetImage(_Dpy, root, sx, sy, w, h, AllPlanes, ZPixmap);
    if (!img) return 0;
    buf = malloc((size_t)w * h * 4);
    for (j = 0; j < h; j++)
        for (i = 0; i < w; i++)
            buf[j * w + i] = (unsigned int)XGetPixel(img, i, j) | 0xFF000000u;
    XDestroyImage(img);
    /* the graphics is busy while its HDC is out: release it to draw, then hand it out again */
    GdipReleaseDC(hDestDC, hDestDC);
    if (GdipCreateBitmapFromScan0(w, h, w * 4, PixelFormat32bppARGB, (unsigned char *)buf, &bmp) == 0) {
        GdipDrawImageRectI(hDestDC, bmp, x, y, w, h);
        GdipDisposeImage(bmp);
    }
    GdipGetDC(hDestDC, &hdc);
    free(buf);
    return 1;
}

/* HORZSIZE and VERTSIZE in millimetres, from the graphics's cairo target (points on a printed page) */
int GetDeviceCaps(void *hdc, int index)
{
    void *ct = ((GpGraphicsHead *)hdc)->ct;
    double x1, y1, x2, y2;
    cairo_save(ct);
    cairo_identity_matrix(ct);
    cairo_clip_extents(ct, &x1, &y1, &x2, &y2);
    cairo_restore(ct);
    if (index == HORZSIZE) return (int)((x2 - x1) * 25.4 / 72 + 0.5);
    if (index == VERTSIZE) return (int)((y2 - y1) * 25.4 / 72 + 0.5);
    return 0;
}
