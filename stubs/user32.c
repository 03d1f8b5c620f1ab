/* Stand-in for Windows' user32.dll, which is not to be had under Mono: only DestroyIcon, the one
 * member that Form1 calls. Mono finds it as libuser32.so beside user1.exe. The icons that the
 * shell32 stand-in hands out are libgdiplus images, so destroying one disposes that image. */
int GdipDisposeImage(void *image);

int DestroyIcon(void *hIcon)
{
    return hIcon != 0 && GdipDisposeImage(hIcon) == 0;
}
