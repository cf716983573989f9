/* Stand-in for gdi32.dll and user32.dll on Linux: GetDC, ReleaseDC, CreateDC (CreateDCA),
 * DeleteDC and GetDeviceCaps, as AwPrintPreview calls them. A screen DC (GetDC) answers the X
 * screen's pixels per inch; a printer DC (CreateDC with a CUPS queue's name) answers the queue's
 * resolution, physical page size and printable offsets from its PPD, in device units. */
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>
#include <string.h>
#include <dlfcn.h>
#include <cups/cups.h>
#include <cups/ppd.h>

#define LOGPIXELSX 88
#define LOGPIXELSY 90
#define PHYSICALWIDTH 110
#define PHYSICALHEIGHT 111
#define PHYSICALOFFSETX 112
#define PHYSICALOFFSETY 113

typedef struct { int dpix, dpiy, width, height, offsetx, offsety; } DC;

/* The X screen's horizontal pixels per inch, through libX11 when a display is open. */
static int screen_dpi(void)
{
	void *x11 = dlopen("libX11.so.6", RTLD_LAZY);
	int dpi = 96;
	if (x11) {
		void *(*open)(const char *) = dlsym(x11, "XOpenDisplay");
		int (*screen)(void *) = dlsym(x11, "XDefaultScreen");
		int (*width)(void *, int) = dlsym(x11, "XDisplayWidth");
		int (*width_mm)(void *, int) = dlsym(x11, "XDisplayWidthMM");
		int (*close)(void *) = dlsym(x11, "XCloseDisplay");
		void *display = open ? open(NULL) : NULL;
		if (display) {
			int s = screen(display), mm = width_mm(display, s);
			if (mm > 0) dpi = (int)(width(display, s) * 25.4 / mm + 0.5);
			close(display);
		}
		dlclose(x11);
	}
	return dpi;
}

void *GetDC(void *hwnd)
{
	DC *dc = calloc(1, sizeof(DC));
	dc->dpix = dc->dpiy = screen_dpi();
	return dc;
}

int ReleaseDC(void *hwnd, void *hdc)
{
	free(hdc);
	return 1;
}

/* A DC for the CUPS queue device; NULL when CUPS has no PPD for it. */
void *CreateDCA(const char *driver, const char *device, const char *output, const void *init)
{
	const char *file = device ? cupsGetPPD(device) : NULL;
	ppd_file_t *ppd = file ? ppdOpenFile(file) : NULL;
	ppd_size_t *size;
	ppd_attr_t *res;
	DC *dc;
	if (!ppd) return NULL;
	ppdMarkDefaults(ppd);
	size = ppdPageSize(ppd, NULL);
	res = ppdFindAttr(ppd, "DefaultResolution", NULL);
	dc = calloc(1, sizeof(DC));
	dc->dpix = dc->dpiy = 300;
	/* "600dpi" gives both axes, "600x300dpi" each */
	if (res && res->value && sscanf(res->value, "%dx%d", &dc->dpix, &dc->dpiy) == 1)
		dc->dpiy = dc->dpix;
	if (size) {
		dc->width = (int)(size->width / 72 * dc->dpix + 0.5);
		dc->height = (int)(size->length / 72 * dc->dpiy + 0.5);
		dc->offsetx = (int)(size->left / 72 * dc->dpix + 0.5);
		dc->offsety = (int)((size->length - size->top) / 72 * dc->dpiy + 0.5);
	}
	ppdClose(ppd);
	unlink(file);
	return dc;
}

void *CreateDC(const char *driver, const char *device, const char *output, const void *init)
{
	return CreateDCA(driver, device, output, init);
}

int DeleteDC(void *hdc)
{
	free(hdc);
	return hdc != NULL;
}

int GetDeviceCaps(void *hdc, int index)
{
	DC *dc = hdc;
	if (!dc) return 0;
	switch (index) {
	case LOGPIXELSX: return dc->dpix;
	case LOGPIXELSY: return dc->dpiy;
	case PHYSICALWIDTH: return dc->width;
	case PHYSICALHEIGHT: return dc->height;
	case PHYSICALOFFSETX: return dc->offsetx;
	case PHYSICALOFFSETY: return dc->offsety;
	default: return 0;
	}
}
