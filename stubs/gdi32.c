/*
 * Stand-in for the GDI32.dll functions that MivoZa.Draw.GDI.DrawImg calls (CreateCompatibleDC, CreateCompatibleBitmap,
 * CreateBitmap, SelectObject, SetBkColor, BitBlt, DeleteObject, DeleteDC), for Mono on Linux; mapped by MivoZa.dll.config.
 * GDI is a renderer and is not rebuilt here: device contexts and bitmaps are plain records, so that DrawImg runs
 * through and cleans up as on Windows, and BitBlt draws nothing.
 */
#include <stdlib.h>

typedef struct Object {
    struct Object *next;
    int isDC;
    void *selected;      /* DC: the object selected into it */
    unsigned int bkColor; /* DC: background colour */
} Object;

static Object *objects;
static Object stockBitmap; /* selected into a new DC, as Windows' default 1x1 bitmap */

static Object *create(int isDC)
{
    Object *o = calloc(1, sizeof(Object));
    o->isDC = isDC;
    o->selected = &stockBitmap;
    o->bkColor = 0xFFFFFF;
    o->next = objects;
    objects = o;
    return o;
}

/* Only handles made here are looked into; others are not this stand-in's. */
static Object *find(void *handle, int isDC)
{
    for (Object *o = objects; o; o = o->next)
        if (o == handle && o->isDC == isDC) return o;
    return NULL;
}

static int destroy(void *handle, int isDC)
{
    for (Object **link = &objects; *link; link = &(*link)->next) {
        if (*link == handle && (*link)->isDC == isDC) {
            Object *o = *link;
            *link = o->next;
            free(o);
            return 1;
        }
    }
    return 0;
}

void *CreateCompatibleDC(void *hdc) { return create(1); }

void *CreateCompatibleBitmap(void *hdc, int width, int height) { return create(0); }

void *CreateBitmap(int width, int height, unsigned int planes, unsigned int bitsPerPixel, const void *bits)
{
    return create(0);
}

void *SelectObject(void *hdc, void *object)
{
    Object *dc = find(hdc, 1);
    if (!dc) return NULL;
    void *old = dc->selected;
    dc->selected = object;
    return old;
}

unsigned int SetBkColor(void *hdc, int color)
{
    Object *dc = find(hdc, 1);
    if (!dc) return 0xFFFFFFFF; /* CLR_INVALID */
    unsigned int old = dc->bkColor;
    dc->bkColor = (unsigned int)color;
    return old;
}

int BitBlt(void *destDC, int x, int y, int width, int height, void *srcDC, int xSrc, int ySrc, int rop) { return 1; }

int DeleteObject(void *object) { return destroy(object, 0); }

int DeleteDC(void *hdc) { return destroy(hdc, 1); }
