/* Stand-in for Windows' user32/gdi32 as 003's picmarg calls them (GetForegroundWindow,
 * GetWindowDC, GetWindowRect, ReleaseDC, BitBlt): the same screen copy, done on X11. The
 * foreground window is the top-most mapped top-level window; its window DC has its origin 4 px
 * left of and 30 px above the client area, as on Windows; BitBlt copies the X image into the
 * GDI+ bitmap behind the destination HDC (under Mono, Graphics.GetHdc hands out libgdiplus's
 * GpGraphics). Built by build.sh with gcc; CYDERIX.dll.config maps user32.dll and gdi32.dll here. */
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <stdint.h>
#include <stdlib.h>

typedef struct { int left, top, right, bottom; } RECT;
typedef struct { Window client; int dx, dy; } DC; /* DC point + (dx, dy) = client point */

int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);
int GdipDrawImageRectI(void *graphics, void *image, int x, int y, int width, int height);
int GdipDisposeImage(void *image);
int GdipGetDC(void *graphics, void **hdc);
int GdipReleaseDC(void *graphics, void *hdc);
#define PixelFormat32bppARGB 0x26200A

static Display *display(void)
{
	static Display *d;
	if (!d) d = XOpenDisplay(NULL);
	return d;
}

void *GetForegroundWindow(void)
{
	Display *d = display();
	Window root, parent, *children = NULL, found = 0;
	unsigned n = 0;
	if (!d || !XQueryTree(d, DefaultRootWindow(d), &root, &parent, &children, &n)) return NULL;
	for (unsigned i = 0; i < n; i++) { /* bottom to top: the last viewable one is on top */
		XWindowAttributes a;
		if (XGetWindowAttributes(d, children[i], &a) && a.map_state == IsViewable && !a.override_redirect)
			found = children[i];
	}
	if (children) XFree(children);
	return (void *)found;
}

/* Mono's top-level window holds its client area as its first child window. */
static Window client_of(Display *d, Window w)
{
	Window root, parent, *children = NULL, client = w;
	unsigned n = 0;
	if (XQueryTree(d, w, &root, &parent, &children, &n) && n > 0) client = children[0];
	if (children) XFree(children);
	return client;
}

void *GetWindowDC(void *hwnd)
{
	Display *d = display();
	DC *dc;
	if (!d || !hwnd) return NULL;
	dc = malloc(sizeof(DC));
	dc->client = client_of(d, (Window)hwnd);
	dc->dx = -4;
	dc->dy = -30;
	return dc;
}

int GetWindowRect(void *hwnd, RECT *rect)
{
	Display *d = display();
	XWindowAttributes a;
	Window child;
	int x, y;
	if (!d || !hwnd || !XGetWindowAttributes(d, (Window)hwnd, &a)) return 0;
	XTranslateCoordinates(d, (Window)hwnd, DefaultRootWindow(d), 0, 0, &x, &y, &child);
	rect->left = x; rect->top = y; rect->right = x + a.width; rect->bottom = y + a.height;
	return 1;
}

void *ReleaseDC(void *hwnd, void *hdc)
{
	free(hdc);
	return (void *)1;
}

static int shift_of(unsigned long mask)
{
	int s = 0;
	while (mask && !(mask & 1)) { mask >>= 1; s++; }
	return s;
}

int BitBlt(void *dest, int x, int y, int width, int height, void *src, int xsrc, int ysrc, int rop)
{
	Display *d = display();
	DC *dc = src;
	Window root, child;
	XWindowAttributes ra;
	int rx, ry, x0, y0, x1, y1;
	uint32_t *pixels;
	void *bitmap = NULL;
	if (!d || !dc || width <= 0 || height <= 0) return 0;
	root = DefaultRootWindow(d);
	XSync(d, False);
	XGetWindowAttributes(d, root, &ra);
	XTranslateCoordinates(d, dc->client, root, xsrc + dc->dx, ysrc + dc->dy, &rx, &ry, &child);
	pixels = malloc((size_t)width * height * 4);
	for (int i = 0; i < width * height; i++) pixels[i] = 0xFF000000;
	x0 = rx < 0 ? 0 : rx; y0 = ry < 0 ? 0 : ry;
	x1 = rx + width > ra.width ? ra.width : rx + width;
	y1 = ry + height > ra.height ? ra.height : ry + height;
	if (x1 > x0 && y1 > y0) {
		XImage *img = XGetImage(d, root, x0, y0, x1 - x0, y1 - y0, AllPlanes, ZPixmap);
		if (img) {
			int rs = shift_of(img->red_mask), gs = shift_of(img->green_mask), bs = shift_of(img->blue_mask);
			for (int j = 0; j < y1 - y0; j++)
				for (int i = 0; i < x1 - x0; i++) {
					unsigned long p = XGetPixel(img, i, j);
					uint32_t r = ((p & img->red_mask) >> rs) & 0xFF, g = ((p & img->green_mask) >> gs) & 0xFF,
						b = ((p & img->blue_mask) >> bs) & 0xFF;
					pixels[(j + y0 - ry) * width + (i + x0 - rx)] = 0xFF000000 | r << 16 | g << 8 | b;
				}
			XDestroyImage(img);
		}
	}
	if (GdipCreateBitmapFromScan0(width, height, width * 4, PixelFormat32bppARGB, pixels, &bitmap) == 0) {
		/* The graphics is busy while its HDC is out: give it back for the drawing, then take it
		 * again for the caller's ReleaseHdc. */
		void *hdc;
		GdipReleaseDC(dest, dest);
		GdipDrawImageRectI(dest, bitmap, x, y, width, height);
		GdipGetDC(dest, &hdc);
		GdipDisposeImage(bitmap);
	}
	free(pixels);
	return 1;
}
