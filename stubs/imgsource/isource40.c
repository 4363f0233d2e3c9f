/*
 * Stand-in for _ISource40.dll, a commercial Windows imaging library, and for the Windows calls that
 * UcPictureCheckBox.CreateThumb makes beside it (kernel32's GlobalAlloc and GlobalFree, gdi32's
 * DeleteObject). None of them is to be had here. It gives only the entries that CreateThumb calls:
 * the PSD's composite image is decoded by ImageMagick's MagickWand, and the bitmap is made by
 * libgdiplus, which takes a GpBitmap* as an HBITMAP.
 *
 * The caller keeps the image buffers in 32-bit Integers, so ReadImage and GlobalAlloc hand out
 * addresses below 2^31.
 */
#define _GNU_SOURCE
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <wand/MagickWand.h>

typedef void GpBitmap;
extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, unsigned char *scan0, GpBitmap **bitmap);
extern int GdipBitmapSetPixel(GpBitmap *bitmap, int x, int y, unsigned int argb);
extern int GdipDisposeImage(GpBitmap *image);
#define PixelFormat32bppARGB 0x0026200A
#define HEADER 16

/* Maps memory below 2^31; its size is kept in a header before the block. */
static void *low_alloc(size_t size)
{
    size_t total = size + HEADER;
    for (uintptr_t hint = 0x10000000; hint + total < 0x80000000u; hint += 0x1000000) {
        char *p = mmap((void *)hint, total, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_FIXED_NOREPLACE, -1, 0);
        if (p == MAP_FAILED)
            continue;
        if ((uintptr_t)p + total <= 0x80000000u) {
            *(size_t *)p = total;
            return p + HEADER;
        }
        munmap(p, total);
    }
    return NULL;
}

static void low_free(void *block)
{
    if (block != NULL)
        munmap((char *)block - HEADER, *(size_t *)((char *)block - HEADER));
}

int GlobalAlloc(int flags, int bytes)
{
    return (int)(uintptr_t)low_alloc((size_t)(unsigned int)bytes);
}

int GlobalFree(int block)
{
    low_free((void *)(uintptr_t)(unsigned int)block);
    return 0;
}

/* A source is the file's path. */
void *_IS40_OpenFileSource(const char *path)
{
    static int started;
    if (!started) {
        MagickWandGenesis();
        started = 1;
    }
    return path == NULL ? NULL : strdup(path);
}

unsigned int _IS40_CloseSource(void *source)
{
    free(source);
    return 0;
}

/* Decodes the composite image to RGB rows of 3 bytes a pixel; NULL when it cannot be read. */
void *_IS40_ReadImage(void *source, unsigned int *width, unsigned int *height, unsigned int mode, unsigned int flags)
{
    unsigned char *rgb = NULL;
    *width = *height = 0;
    if (source == NULL)
        return NULL;
    MagickWand *wand = NewMagickWand();
    if (MagickReadImage(wand, (const char *)source) == MagickTrue && MagickSetIteratorIndex(wand, 0) == MagickTrue) {
        size_t w = MagickGetImageWidth(wand), h = MagickGetImageHeight(wand);
        rgb = low_alloc(w * h * 3);
        if (rgb != NULL && MagickExportImagePixels(wand, 0, 0, w, h, "RGB", CharPixel, rgb) == MagickTrue) {
            *width = (unsigned int)w;
            *height = (unsigned int)h;
        } else {
            low_free(rgb);
            rgb = NULL;
        }
    }
    DestroyMagickWand(wand);
    return rgb;
}

/* Scales by averaging the source pixels that each destination pixel covers. */
int _IS40_ResizeImage(const unsigned char *src, unsigned int width, unsigned int height, unsigned int inStride,
                      unsigned char *dst, unsigned int outWidth, unsigned int outHeight, unsigned int outStride,
                      unsigned int components, unsigned int mode, unsigned int flags)
{
    if (src == NULL || dst == NULL || width == 0 || height == 0 || outWidth == 0 || outHeight == 0)
        return 0;
    for (unsigned int y = 0; y < outHeight; y++) {
        unsigned int y0 = (unsigned int)((uint64_t)y * height / outHeight), y1 = (unsigned int)((uint64_t)(y + 1) * height / outHeight);
        if (y1 <= y0) y1 = y0 + 1;
        for (unsigned int x = 0; x < outWidth; x++) {
            unsigned int x0 = (unsigned int)((uint64_t)x * width / outWidth), x1 = (unsigned int)((uint64_t)(x + 1) * width / outWidth);
            if (x1 <= x0) x1 = x0 + 1;
            for (unsigned int c = 0; c < components; c++) {
                uint64_t sum = 0;
                for (unsigned int sy = y0; sy < y1; sy++)
                    for (unsigned int sx = x0; sx < x1; sx++)
                        sum += src[(size_t)sy * inStride + (size_t)sx * components + c];
                dst[(size_t)y * outStride + (size_t)x * components + c] = (unsigned char)(sum / ((uint64_t)(y1 - y0) * (x1 - x0)));
            }
        }
    }
    return 1;
}

/* Makes a GDI+ bitmap of the RGB rows; it stands for the HBITMAP. */
void *_IS40_RGBToHBITMAP(int rgb, int width, int height, int stride, int palette, void *dc)
{
    GpBitmap *bitmap = NULL;
    const unsigned char *row = (const unsigned char *)(uintptr_t)(unsigned int)rgb;
    if (row == NULL || GdipCreateBitmapFromScan0(width, height, 0, PixelFormat32bppARGB, NULL, &bitmap) != 0)
        return NULL;
    for (int y = 0; y < height; y++, row += stride)
        for (int x = 0; x < width; x++)
            GdipBitmapSetPixel(bitmap, x, y, 0xFF000000u | (unsigned int)row[x * 3] << 16 | (unsigned int)row[x * 3 + 1] << 8 | row[x * 3 + 2]);
    return bitmap;
}

int DeleteObject(void *object)
{
    return object != NULL && GdipDisposeImage(object) == 0;
}
