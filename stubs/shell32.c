/* Stand-in for Windows' shell32.dll, which is not to be had under Mono: only SHGetFileInfo,
 * the one member that Form1 calls. Mono finds it as libshell32.so beside user1.exe.
 * For a path that exists it answers nonzero with a blank icon in hIcon, 16x16 where the flags
 * hold SHGFI_SMALLICON (0x1), else 32x32, made with libgdiplus, which is what Icon.FromHandle
 * reads under Mono. For a path that does not exist it answers 0, as the shell does. */
#include <stdint.h>
#include <unistd.h>

typedef struct {
    void *hIcon;
    int iIcon;
    int dwAttributes;
    char szDisplayName[260];
    char szTypeName[80];
} SHFILEINFO;

#define SHGFI_SMALLICON 0x1
#define PixelFormat32bppARGB 0x26200A

int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, unsigned char *scan0, void **bitmap);
int GdipCreateHICONFromBitmap(void *bitmap, void **hicon);
int GdipDisposeImage(void *image);

intptr_t SHGetFileInfo(const char *pszPath, int dwFileAttributes, SHFILEINFO *psfi, int cbFileInfo, int uFlags)
{
    void *bitmap = 0;
    int size = (uFlags & SHGFI_SMALLICON) ? 16 : 32;

    if (pszPath == 0 || access(pszPath, F_OK) != 0)
        return 0;
    if (GdipCreateBitmapFromScan0(size, size, 0, PixelFormat32bppARGB, 0, &bitmap) != 0)
        return 0;
    psfi->hIcon = 0;
    GdipCreateHICONFromBitmap(bitmap, &psfi->hIcon);
    GdipDisposeImage(bitmap);
    return psfi->hIcon != 0;
}
