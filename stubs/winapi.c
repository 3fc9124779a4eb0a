/*
 * Stand-in for the Windows functions that MeldaVex and CustomInstaller call (user32, shell32 and
 * kernel32 are not to be had off Windows). Built by the build with gcc and mapped by a Mono <dllmap>
 * in MeldaVex.exe.config and CustomInstaller.dll.config. Each function does the plain thing that
 * lets its caller go on; no Windows behaviour beyond that, and no device messages are made up.
 */
#include <stdint.h>
#include <stdlib.h>

/* user32: a registration hands back a handle of its own, that is never zero. */
void *RegisterDeviceNotification(void *recipient, void *filter, uint32_t flags)
{
    (void)recipient; (void)filter; (void)flags;
    return malloc(1);
}

/* user32: there is no taskbar to flash; report that the window flashed. */
int32_t FlashWindowEx(void *flashInfo)
{
    (void)flashInfo;
    return 1;
}

/* user32: no icon handle is ever given out here, so releasing one always succeeds. */
int32_t DestroyIcon(void *icon)
{
    (void)icon;
    return 1;
}

/* shell32: no shell to ask for an icon or display name; 0 means no information. */
void *SHGetFileInfo(const void *path, uint32_t attributes, void *info, uint32_t size, uint32_t flags)
{
    (void)path; (void)attributes; (void)info; (void)size; (void)flags;
    return 0;
}

/* kernel32: none of these functions sets an error. */
uint32_t GetLastError(void)
{
    return 0;
}
