/* Stand-in for kernel32's GetVolumeInformationA (Windows only), used by
 * 006 SoftwareRegistration.LaufwerksInfo to read the drive serial for the request key.
 * Mono loads this library in place of kernel32 through SellaVia.SoftReg.Function.dll.config.
 * The serial is the file system id (statvfs f_fsid, on ext4 taken from the fs UUID) of the
 * volume named by the root path, or, for a Windows root like "C:\" that does not exist here,
 * of the volume this library (and so the program beside it) lies on, folded to 32 bits.
 * Built by 006's project file: cc -shared -fPIC -o libkernel32_volume.so kernel32_volume.c -ldl */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <string.h>
#include <sys/statvfs.h>

static void put_string(char *buf, int size, const char *text)
{
    if (buf != NULL && size > 0) {
        strncpy(buf, text, (size_t)size - 1);
        buf[size - 1] = '\0';
    }
}

/* BOOL GetVolumeInformationA(LPCSTR, LPSTR, DWORD, LPDWORD, LPDWORD, LPDWORD, LPSTR, DWORD) */
int GetVolumeInformationA(const char *rootPathName, char *volumeNameBuffer, int volumeNameSize,
                          int *volumeSerialNumber, int *maximumComponentLength,
                          int *fileSystemFlags, char *fileSystemNameBuffer, int fileSystemNameSize)
{
    struct statvfs st;
    Dl_info self;

    if (rootPathName == NULL || statvfs(rootPathName, &st) != 0) {
        if (dladdr((void *)GetVolumeInformationA, &self) == 0 || statvfs(self.dli_fname, &st) != 0)
            return 0;
    }
    if (volumeSerialNumber != NULL)
        *volumeSerialNumber = (int)((unsigned long long)st.f_fsid ^ ((unsigned long long)st.f_fsid >> 32));
    if (maximumComponentLength != NULL)
        *maximumComponentLength = (int)st.f_namemax;
    if (fileSystemFlags != NULL)
        *fileSystemFlags = 0;
    put_string(volumeNameBuffer, volumeNameSize, "");
    put_string(fileSystemNameBuffer, fileSystemNameSize, "");
    return 1;
}
