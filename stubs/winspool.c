/* Stand-in for winspool.drv on Linux: OpenPrinterW, GetPrinterW (level 2) and ClosePrinter, as
 * AwDlgPrint calls them, answered from CUPS for the named queue. Mono passes the strings as
 * UTF-8, and reads PRINTER_INFO_2's strings (CharSet.Auto) as UTF-8 too. OpenPrinter fails for
 * a queue CUPS does not know. */
#include <stdlib.h>
#include <string.h>
#include <cups/cups.h>

typedef struct {
	char *pServerName, *pPrinterName, *pShareName, *pPortName, *pDriverName, *pComment,
	     *pLocation;
	void *pDevMode;
	char *pSepFile, *pPrintProcessor, *pDatatype, *pParameters;
	void *pSecurityDescriptor;
	unsigned int Attributes, Priority, DefaultPriority, StartTime, UntilTime, Status, cJobs,
	             AveragePPM;
} PRINTER_INFO_2;

#define PRINTER_STATUS_PAUSED 0x1
#define PRINTER_STATUS_PRINTING 0x400

int OpenPrinterW(const char *name, void **handle, void *defaults)
{
	cups_dest_t *dests;
	int n = cupsGetDests(&dests);
	int known = name && cupsGetDest(name, NULL, n, dests) != NULL;
	cupsFreeDests(n, dests);
	*handle = known ? strdup(name) : NULL;
	return known;
}

int ClosePrinter(void *handle)
{
	free(handle);
	return 1;
}

/* Copies s after the structure in buf (when it fits) and counts its size in *used. */
static char *put(const char *s, char *buf, int size, int *used)
{
	int len = strlen(s ? s : "") + 1;
	char *at = buf + *used;
	*used += len;
	if (!buf || *used > size) return NULL;
	memcpy(at, s ? s : "", len);
	return at;
}

int GetPrinterW(void *handle, int level, void *buf, int size, int *needed)
{
	cups_dest_t *dests, *dest;
	int n = cupsGetDests(&dests), used = sizeof(PRINTER_INFO_2), state;
	PRINTER_INFO_2 info;
	const char *o;
	dest = handle && level == 2 ? cupsGetDest(handle, NULL, n, dests) : NULL;
	if (!dest) {
		cupsFreeDests(n, dests);
		return 0;
	}
	memset(&info, 0, sizeof info);
	o = cupsGetOption("printer-state", dest->num_options, dest->options);
	state = o ? atoi(o) : 3;
	info.Status = state == 5 ? PRINTER_STATUS_PAUSED : state == 4 ? PRINTER_STATUS_PRINTING : 0;
	info.pPrinterName = put(dest->name, buf, size, &used);
	info.pPortName = put(cupsGetOption("device-uri", dest->num_options, dest->options), buf, size, &used);
	info.pDriverName = put(cupsGetOption("printer-make-and-model", dest->num_options, dest->options), buf, size, &used);
	info.pComment = put(cupsGetOption("printer-info", dest->num_options, dest->options), buf, size, &used);
	info.pLocation = put(cupsGetOption("printer-location", dest->num_options, dest->options), buf, size, &used);
	cupsFreeDests(n, dests);
	*needed = used;
	if (!buf || size < used) return 0;
	memcpy(buf, &info, sizeof info);
	return 1;
}
