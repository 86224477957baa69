/* Stand-in for DeviceAPI.dll, the PDA's device library, built as libDeviceAPI.so for Mono.
   Not the scan module: InitModule switches it on, FreeModule off, and scan_data copies the
   code now in front of the scanner, the bytes of the file named by DEVICEAPI_SCAN_FILE
   (at most 2048, the size of Frommain's buffer), and returns their count. */
#include <stdio.h>
#include <stdlib.h>

static int module_on = 0;

void InitModule(void) { module_on = 1; }

void FreeModule(void) { module_on = 0; }

int scan_data(unsigned char *data)
{
    const char *name = getenv("DEVICEAPI_SCAN_FILE");
    FILE *file;
    int length;

    if (!module_on || name == NULL || (file = fopen(name, "rb")) == NULL)
        return 0;
    length = (int)fread(data, 1, 2048, file);
    fclose(file);
    return length;
}
