/* Stand-in for the Windows volume call of kernel32.dll, which Mono maps to its own symbol table:
   loaded with LD_PRELOAD, it gives DiskSerialNumber this machine's real volume id, the 32-bit
   filesystem id of / from statvfs. Returns non-zero, or zero when the id cannot be read. */
#include <sys/statvfs.h>

int GetVolumeInformation(const char *root, char *volumeName, int volumeNameSize, int *serialNumber,
                         int *maximumComponentLength, int *fileSystemFlags, char *fileSystemName,
                         int fileSystemNameSize)
{
    struct statvfs info;
    if (statvfs("/", &info) != 0)
        return 0;
    *serialNumber = (int)(unsigned int)info.f_fsid;
    *maximumComponentLength = (int)info.f_namemax;
    *fileSystemFlags = 0;
    if (volumeNameSize > 0)
        volumeName[0] = 0;
    if (fileSystemNameSize > 0)
        fileSystemName[0] = 0;
    return 1;
}
