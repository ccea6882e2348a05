/* Stand-in for Windows' shell32, for Mono on Linux: SHGetFileInfo, whatever the path, fills the
   structure's first field, hIcon, with a blank 16x16 icon. Under Mono an icon handle is an image
   of libgdiplus, which Icon.FromHandle copies. Mono loads it as libshell32.so; build it with
   `make -C stubs`. */
#include <stdint.h>

int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, unsigned char *scan0, void **bitmap);

#define PIXEL_FORMAT_32BPP_ARGB 0x26200A

intptr_t SHGetFileInfo(const char *path, unsigned attributes, void **info, unsigned size, unsigned flags)
{
    void *icon = 0;
    if (GdipCreateBitmapFromScan0(16, 16, 0, PIXEL_FORMAT_32BPP_ARGB, 0, &icon) != 0)
        return 0;
    *info = icon;
    return 1;
}
