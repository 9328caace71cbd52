/* Stand-in for the Windows DLLs that the USB licence dongle's code (src/HidSecureChannel) calls:
   HID.dll, SetupApi.dll and kernel32.dll do not exist on Linux. This is not the device: it answers
   that no dongle is present. Mono maps those DLL names to this library (src/App.config); only the
   functions on the search path are here, so the search ends at once with "no device". */
#include <stdint.h>

/* The search's lock: a semaphore that is always free. */
int32_t CreateSemaphoreA(int32_t attributes, int32_t initialCount, int32_t maximumCount, const char *name) { return 1; }
int32_t WaitForSingleObject(int32_t handle, int32_t milliseconds) { return 0; }
int32_t ReleaseSemaphore(int32_t semaphore, int32_t releaseCount, int32_t *previousCount) { return 1; }
int32_t CloseHandle(int32_t handle) { return 1; }

/* The HID class: no device of it is present, so its device list cannot be opened. */
int32_t HidD_GetHidGuid(void *hidGuid) { return 0; }
int32_t SetupDiGetClassDevsA(void *classGuid, int32_t enumerator, int32_t hwndParent, int32_t flags) { return -1; }
