/* Stand-in for Shell32.dll on Linux: SHInvokePrinterCommandA, as AwDlgPrint calls it for a
 * printer's properties (PRINTACTION_PROPERTIES): opens the queue's page of the CUPS web
 * interface on this machine through xdg-open. */
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

#define PRINTACTION_PROPERTIES 1

int SHInvokePrinterCommandA(void *hwnd, unsigned int action, const char *printer,
                            const char *unused, int modal)
{
	char url[1024];
	if (action != PRINTACTION_PROPERTIES || !printer) return 0;
	snprintf(url, sizeof url, "http://localhost:631/printers/%s", printer);
	if (fork() == 0) {
		execlp("xdg-open", "xdg-open", url, (char *)NULL);
		_exit(127);
	}
	return 1;
}
