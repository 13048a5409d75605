/*
 * Stand-in for the Windows kernel32 function GetVolumeInformationA, which part 003
 * (SoftwareRegistration.LaufwerksInfo) declares from "kernel32" to read the volume serial
 * number for its request key. Built by SellaViaSoftReg.vbproj into libkernel32.so, which
 * Mono finds beside the assembly under that name.
 *
 * The volume serial is this machine's: the file-system id of "/" (statvfs f_fsid), cut to
 * 32 bits, the same on every call. The root path is not used; the name buffers are left alone.
 */
#include <sys/statvfs.h>

int GetVolumeInformationA(char *lpRootPathName, char *lpVolumeNameBuffer, int nVolumeNameSize,
                          int *lpVolumeSerialNumber, int *lpMaximumComponentLength,
                          int *lpFileSystemFlags, char *lpFileSystemNameBuffer,
                          int nFileSystemNameSize)
{
    struct statvfs fs;

    if (statvfs("/", &fs) != 0)
        return 0;
    *lpVolumeSerialNumber = (int)(unsigned int)fs.f_fsid;
    return 1;
}
