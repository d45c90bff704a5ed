/* Stand-in for the two Windows DLL functions that EvlaLio calls (kernel32 GetVolumeInformation,
 * wininet InternetGetConnectedState), built as libwinapi.so beside the executable and mapped to
 * those DLL names by the dllmap entries of App.config. */
#include <ifaddrs.h>
#include <net/if.h>
#include <string.h>
#include <sys/statvfs.h>

/* The volume serial number is the file-system id of "/". */
int GetVolumeInformation(const char *root, char *volumeName, int volumeNameSize, int *serial,
                         int *maxComponentLength, int *fileSystemFlags, char *fileSystemName,
                         int fileSystemNameSize)
{
    struct statvfs info;
    if (statvfs("/", &info) != 0)
        return 0;
    if (serial)
        *serial = (int) info.f_fsid;
    return 1;
}

/* Connected through a LAN (flags 82) when a network interface other than loopback is up. */
int InternetGetConnectedState(int *flags, int reserved)
{
    struct ifaddrs *list, *item;
    int connected = 0;
    if (getifaddrs(&list) == 0) {
        for (item = list; item; item = item->ifa_next)
            if ((item->ifa_flags & IFF_UP) && !(item->ifa_flags & IFF_LOOPBACK))
                connected = 1;
        freeifaddrs(list);
    }
    if (flags)
        *flags = connected ? 82 : 0;
    return connected;
}
