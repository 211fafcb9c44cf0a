/*
 * Stand-in for the Windows DLLs that the editor calls (user32, shell32, uxtheme), for running it
 * under Mono. Built as one shared library and copied under each DLL name (see env.sh). Under Mono
 * an icon handle is a libgdiplus bitmap, so the icons handed out are blank bitmaps and DestroyIcon
 * disposes them. Window locking, scroll messages and themes have no effect here.
 */
#include <stddef.h>
#include <stdint.h>

typedef void *HICON;
typedef struct { int32_t x, y; } POINT;
typedef struct { uint32_t cbSize; HICON hIcon; int32_t iSysImageIndex, iIcon; uint16_t szPath[260]; } SHSTOCKICONINFO;
typedef struct { HICON hIcon; int32_t iIcon; uint32_t dwAttributes; uint16_t szDisplayName[260], szTypeName[80]; } SHFILEINFO;

int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, void *scan0, void **bitmap);
int GdipDisposeImage(void *image);

#define PIXEL_FORMAT_32BPP_ARGB 0x26200A
#define SHGFI_ICON 0x100
#define SMALL_ICON 0x1

/* A blank icon, 16 pixels square when small and 32 when large. */
static HICON BlankIcon(uint32_t flags)
{
    void *bitmap = NULL;
    int size = (flags & SMALL_ICON) ? 16 : 32;
    GdipCreateBitmapFromScan0(size, size, 0, PIXEL_FORMAT_32BPP_ARGB, NULL, &bitmap);
    return bitmap;
}

int DestroyIcon(HICON icon)
{
    return icon != NULL && GdipDisposeImage(icon) == 0;
}

int LockWindowUpdate(void *window) { (void)window; return 1; }

int SendMessageW(void *window, int message, int wParam, POINT *lParam)
{
    (void)window; (void)message; (void)wParam; (void)lParam;
    return 0;
}

int SetWindowTheme(void *window, const uint16_t *subAppName, const uint16_t *subIdList)
{
    (void)window; (void)subAppName; (void)subIdList;
    return 0;
}

int SHGetStockIconInfo(uint32_t id, uint32_t flags, SHSTOCKICONINFO *info)
{
    info->iIcon = (int32_t)id;
    info->hIcon = BlankIcon(flags);
    return 0;
}

intptr_t SHGetFileInfo(const uint16_t *path, uint32_t attributes, SHFILEINFO *info, uint32_t size, uint32_t flags)
{
    (void)path; (void)size;
    info->dwAttributes = attributes;
    info->hIcon = (flags & SHGFI_ICON) ? BlankIcon(flags) : NULL;
    return 1;
}

uint32_t ExtractIconEx(const uint16_t *file, int index, HICON *large, HICON *small, uint32_t count)
{
    (void)file; (void)index; (void)count;
    *large = BlankIcon(0);
    *small = BlankIcon(SMALL_ICON);
    return 1;
}
