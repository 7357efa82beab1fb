/* Windows stand-in: libkernel32.so answers the kernel32.dll calls of the registry optimizer under
 * Mono outside Windows (the program's config maps the DLL here). The root file system "/" is the
 * machine's one volume, \Device\HarddiskVolume1. */
#include <errno.h>
#include <signal.h>
#include <stdint.h>
#include <sys/types.h>

#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_INVALID_PARAMETER 87
#define ERROR_INSUFFICIENT_BUFFER 122

static intptr_t next_handle = 0x1000;

intptr_t GetCurrentProcess(void)
{
    return -1;
}

intptr_t OpenProcess(uint32_t access, int inherit, int32_t id)
{
    if (id <= 0 || kill(id, 0) != 0) {
        errno = ERROR_INVALID_PARAMETER;
        return 0;
    }
    return next_handle++;
}

int CloseHandle(intptr_t handle)
{
    if (!handle) {
        errno = ERROR_INVALID_HANDLE;
        return 0;
    }
    return 1;
}

/* Strings are UTF-16, as Windows' wide functions take them; the target is a list of strings that
 * ends with an empty one. */
uint32_t QueryDosDeviceW(const uint16_t *device, uint16_t *target, uint32_t max)
{
    static const char volume[] = "\\Device\\HarddiskVolume1";
    uint32_t i;
    if (!device || device[0] != '/' || device[1] != 0) {
        errno = ERROR_FILE_NOT_FOUND;
        return 0;
    }
    if (max < sizeof volume + 1) {
        errno = ERROR_INSUFFICIENT_BUFFER;
        return 0;
    }
    for (i = 0; i < sizeof volume; i++)
        target[i] = (unsigned char)volume[i];
    target[i] = 0;
    return i + 1;
}
