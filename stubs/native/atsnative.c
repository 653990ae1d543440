/*
 * Stand-in for the Windows DLL entry points the program calls on its jobs, for Mono on Linux
 * (mapped by the dllmap entries of the assemblies' .config files):
 *  - Kernel32 folder change notification (FindFirstChangeNotificationA, FindNextChangeNotification,
 *    FindCloseChangeNotification, WaitForSingleObject) over inotify;
 *  - the VfW AVIFile calls and winmm's mmioStringToFOURCC, writing a RIFF AVI file with
 *    uncompressed frames (no VfW compressor is to be had here) and a PCM audio stream;
 *  - uxtheme's SetWindowTheme, which has no theme to change under X11;
 *  - Shlwapi's ColorRGBToHLS and ColorHLSToRGB: hue, luminance and saturation on a 0-240 scale.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <poll.h>
#include <unistd.h>
#include <dirent.h>
#include <sys/inotify.h>

/* ---- folder change notification ---- */

#define WATCHMASK (IN_CREATE | IN_DELETE | IN_MOVED_FROM | IN_MOVED_TO | IN_CLOSE_WRITE | IN_DELETE_SELF)

static void addwatches(int fd, const char *path, int subtree, int depth)
{
    inotify_add_watch(fd, path, WATCHMASK);
    if (!subtree || depth > 16) return;
    DIR *dir = opendir(path);
    if (!dir) return;
    struct dirent *e;
    while ((e = readdir(dir)) != NULL) {
        if (e->d_type != DT_DIR || !strcmp(e->d_name, ".") || !strcmp(e->d_name, "..")) continue;
        char sub[4096];
        snprintf(sub, sizeof sub, "%s/%s", path, e->d_name);
        addwatches(fd, sub, subtree, depth + 1);
    }
    closedir(dir);
}

typedef struct { int fd; int subtree; char path[4096]; } changewatch;

void *FindFirstChangeNotificationA(const char *path, int watchsubtree, uint32_t filter)
{
    (void)filter;
    int fd = inotify_init1(IN_NONBLOCK | IN_CLOEXEC);
    if (fd < 0) return (void *)(intptr_t)-1;
    changewatch *w = calloc(1, sizeof *w);
    w->fd = fd;
    w->subtree = watchsubtree;
    snprintf(w->path, sizeof w->path, "%s", path);
    for (char *c = w->path; *c; c++) if (*c == '\\') *c = '/';
    addwatches(fd, w->path, watchsubtree, 0);
    return w;
}

/* Re-arms the handle: drops the events read so far and watches folders made since. */
int FindNextChangeNotification(void *handle)
{
    changewatch *w = handle;
    char buf[8192];
    while (read(w->fd, buf, sizeof buf) > 0) { }
    if (w->subtree) addwatches(w->fd, w->path, 1, 0);
    return 1;
}

int FindCloseChangeNotification(void *handle)
{
    changewatch *w = handle;
    close(w->fd);
    free(w);
    return 1;
}

/* 0 when a change is pending, 0x102 when the time ran out. */
uint32_t WaitForSingleObject(void *handle, uint32_t milliseconds)
{
    changewatch *w = handle;
    struct pollfd p = { w->fd, POLLIN, 0 };
    int r = poll(&p, 1, milliseconds == 0xFFFFFFFFu ? -1 : (int)milliseconds);
    return r > 0 ? 0 : 0x102;
}

int SetWindowTheme(void *window, const uint16_t *subappname, const uint16_t *subidlist)
{
    (void)window; (void)subappname; (void)subidlist;
    return 0;
}

/* ---- Shlwapi HLS colours (0-240 scale; a COLORREF holds red in the low byte) ---- */

#define HLSMAX 240
#define RGBMAX 255

void ColorRGBToHLS(uint32_t rgb, uint16_t *hue, uint16_t *luminance, uint16_t *saturation)
{
    int r = rgb & 0xFF, g = (rgb >> 8) & 0xFF, b = (rgb >> 16) & 0xFF;
    int max = r > g ? (r > b ? r : b) : (g > b ? g : b);
    int min = r < g ? (r < b ? r : b) : (g < b ? g : b);
    int l = ((max + min) * HLSMAX + RGBMAX) / (2 * RGBMAX), h = 160, s = 0;
    if (max != min) {
        int d = max - min;
        s = l <= HLSMAX / 2 ? (d * HLSMAX + (max + min) / 2) / (max + min)
                            : (d * HLSMAX + (2 * RGBMAX - max - min) / 2) / (2 * RGBMAX - max - min);
        int rd = ((max - r) * (HLSMAX / 6) + d / 2) / d;
        int gd = ((max - g) * (HLSMAX / 6) + d / 2) / d;
        int bd = ((max - b) * (HLSMAX / 6) + d / 2) / d;
        if (r == max) h = bd - gd;
        else if (g == max) h = HLSMAX / 3 + rd - bd;
        else h = 2 * HLSMAX / 3 + gd - rd;
        if (h < 0) h += HLSMAX;
        if (h > HLSMAX) h -= HLSMAX;
    }
    *hue = (uint16_t)h; *luminance = (uint16_t)l; *saturation = (uint16_t)s;
}

static int huetorgb(int n1, int n2, int hue)
{
    if (hue < 0) hue += HLSMAX;
    if (hue > HLSMAX) hue -= HLSMAX;
    if (hue < HLSMAX / 6) return n1 + ((n2 - n1) * hue + HLSMAX / 12) / (HLSMAX / 6);
    if (hue < HLSMAX / 2) return n2;
    if (hue < HLSMAX * 2 / 3) return n1 + ((n2 - n1) * (HLSMAX * 2 / 3 - hue) + HLSMAX / 12) / (HLSMAX / 6);
    return n1;
}

static int clampbyte(int v) { return v < 0 ? 0 : v > 255 ? 255 : v; }

uint32_t ColorHLSToRGB(uint16_t hue, uint16_t luminance, uint16_t saturation)
{
    int h = hue, l = luminance, s = saturation, r, g, b;
    if (s == 0) {
        r = g = b = l * RGBMAX / HLSMAX;
    } else {
        int m2 = l <= HLSMAX / 2 ? (l * (HLSMAX + s) + HLSMAX / 2) / HLSMAX : l + s - (l * s + HLSMAX / 2) / HLSMAX;
        int m1 = 2 * l - m2;
        r = (huetorgb(m1, m2, h + HLSMAX / 3) * RGBMAX + HLSMAX / 2) / HLSMAX;
        g = (huetorgb(m1, m2, h) * RGBMAX + HLSMAX / 2) / HLSMAX;
        b = (huetorgb(m1, m2, h - HLSMAX / 3) * RGBMAX + HLSMAX / 2) / HLSMAX;
    }
    return (uint32_t)clampbyte(r) | (uint32_t)clampbyte(g) << 8 | (uint32_t)clampbyte(b) << 16;
}

/* ---- AVI file writer ---- */

uint32_t mmioStringToFOURCCA(const char *s, uint32_t flags)
{
    (void)flags;
    uint32_t f = 0;
    int ended = 0;
    for (int i = 0; i < 4; i++) {
        unsigned char c = ended ? ' ' : (unsigned char)s[i];
        if (!ended && c == 0) { ended = 1; c = ' '; }
        f |= (uint32_t)c << (8 * i);
    }
    return f;
}

typedef struct {
    uint32_t fccType, fccHandler, dwFlags, dwCaps;
    uint16_t wPriority, wLanguage;
    uint32_t dwScale, dwRate, dwStart, dwLength, dwInitialFrames, dwSuggestedBufferSize;
    int32_t dwQuality;
    uint32_t dwSampleSize;
    int32_t left, top, right, bottom;
    uint32_t dwEditCount, dwFormatChangeCount;
    uint16_t szName[64];
} avistreaminfo;

typedef struct { uint32_t id, flags, offset, size; } indexentry;

struct avifile;
typedef struct {
    struct avifile *file;
    avistreaminfo info;
    unsigned char format[256];
    int formatsize;
    uint32_t length, maxchunk;
    int number;
} avistream;

typedef struct avifile {
    FILE *f;
    avistream *streams[4];
    int count;
    indexentry *index;
    uint32_t indexcount, indexcapacity;
    uint32_t moviframes;
} avifile;

static void put32(FILE *f, uint32_t v) { fwrite(&v, 4, 1, f); }
static void put16(FILE *f, uint16_t v) { fwrite(&v, 2, 1, f); }
static void putid(FILE *f, const char *id) { fwrite(id, 4, 1, f); }

void AVIFileInit(void) { }
void AVIFileExit(void) { }

int AVIFileOpenA(void **file, const char *path, uint32_t mode, void *handler)
{
    (void)mode; (void)handler;
    FILE *f = fopen(path, "wb+");
    if (!f) return -1;
    avifile *a = calloc(1, sizeof *a);
    a->f = f;
    *file = a;
    /* the headers are written when the file is released; the frames follow a fixed-size room */
    unsigned char room[4096] = {0};
    fwrite(room, sizeof room, 1, f);
    return 0;
}

int AVIFileCreateStreamW(void *file, void **stream, avistreaminfo *info)
{
    avifile *a = file;
    if (a->count >= 4) return -1;
    avistream *s = calloc(1, sizeof *s);
    s->file = a;
    s->info = *info;
    s->number = a->count;
    a->streams[a->count++] = s;
    *stream = s;
    return 0;
}

/* No compressor here: the compressed stream is the stream itself, written uncompressed. */
int AVIMakeCompressedStream(void **compressed, void *source, void *options, void *handler)
{
    (void)options; (void)handler;
    *compressed = source;
    return 0;
}

int AVIStreamSetFormat(void *stream, int position, void *format, int size)
{
    (void)position;
    avistream *s = stream;
    if (size > (int)sizeof s->format) return -1;
    memcpy(s->format, format, size);
    s->formatsize = size;
    return 0;
}

int AVIStreamWrite(void *stream, int start, int samples, const void *buffer, int size, uint32_t flags,
                   int32_t *sampleswritten, int32_t *byteswritten)
{
    (void)start; (void)flags;
    avistream *s = stream;
    avifile *a = s->file;
    int video = s->info.fccType == mmioStringToFOURCCA("vids", 0);
    char id[5];
    snprintf(id, sizeof id, "%02d%s", s->number, video ? "db" : "wb");
    long offset = ftell(a->f);
    putid(a->f, id);
    put32(a->f, (uint32_t)size);
    fwrite(buffer, 1, size, a->f);
    if (size & 1) fputc(0, a->f);
    if (a->indexcount == a->indexcapacity) {
        a->indexcapacity = a->indexcapacity ? a->indexcapacity * 2 : 256;
        a->index = realloc(a->index, a->indexcapacity * sizeof *a->index);
    }
    indexentry e;
    memcpy(&e.id, id, 4);
    e.flags = video ? 0x10 : 0;
    e.offset = (uint32_t)offset;
    e.size = (uint32_t)size;
    a->index[a->indexcount++] = e;
    s->length += video ? (uint32_t)samples : (uint32_t)size / (s->info.dwSampleSize ? s->info.dwSampleSize : 1);
    if ((uint32_t)size > s->maxchunk) s->maxchunk = size;
    if (video) a->moviframes++;
    if (sampleswritten) *sampleswritten = samples;
    if (byteswritten) *byteswritten = size;
    return 0;
}

int AVIStreamRelease(void *stream) { (void)stream; return 0; }

/* Writes the headers into the room at the start, the index after the frames, and closes. */
int AVIFileRelease(void *file)
{
    avifile *a = file;
    FILE *f = a->f;
    long moviend = ftell(f);
    const long room = 4096;
    putid(f, "idx1");
    put32(f, a->indexcount * 16);
    for (uint32_t i = 0; i < a->indexcount; i++) {
        indexentry e = a->index[i];
        e.offset = e.offset - (room - 4); /* from the 'movi' fourcc */
        fwrite(&e, sizeof e, 1, f);
    }
    long end = ftell(f);

    fseek(f, 0, SEEK_SET);
    putid(f, "RIFF"); put32(f, (uint32_t)(end - 8)); putid(f, "AVI ");
    long hdrlstart = ftell(f);
    putid(f, "LIST"); put32(f, 0); putid(f, "hdrl");
    avistream *video = NULL;
    for (int i = 0; i < a->count; i++)
        if (a->streams[i]->info.fccType == mmioStringToFOURCCA("vids", 0)) { video = a->streams[i]; break; }
    uint32_t width = video ? (uint32_t)(video->info.right - video->info.left) : 0;
    uint32_t height = video ? (uint32_t)(video->info.bottom - video->info.top) : 0;
    putid(f, "avih"); put32(f, 56);
    put32(f, video && video->info.dwRate ? (uint32_t)(1000000ull * video->info.dwScale / video->info.dwRate) : 0);
    put32(f, 0); put32(f, 0); put32(f, 0x10); /* AVIF_HASINDEX */
    put32(f, a->moviframes); put32(f, 0); put32(f, (uint32_t)a->count);
    put32(f, video ? video->maxchunk : 0); put32(f, width); put32(f, height);
    put32(f, 0); put32(f, 0); put32(f, 0); put32(f, 0);
    for (int i = 0; i < a->count; i++) {
        avistream *s = a->streams[i];
        int isvideo = s == video;
        long strlstart = ftell(f);
        putid(f, "LIST"); put32(f, 0); putid(f, "strl");
        putid(f, "strh"); put32(f, 56);
        put32(f, s->info.fccType); put32(f, isvideo ? 0 : s->info.fccHandler);
        put32(f, s->info.dwFlags); put16(f, s->info.wPriority); put16(f, s->info.wLanguage);
        put32(f, s->info.dwInitialFrames); put32(f, s->info.dwScale); put32(f, s->info.dwRate);
        put32(f, s->info.dwStart); put32(f, s->length); put32(f, s->maxchunk);
        put32(f, (uint32_t)s->info.dwQuality); put32(f, s->info.dwSampleSize);
        put16(f, (uint16_t)s->info.left); put16(f, (uint16_t)s->info.top);
        put16(f, (uint16_t)s->info.right); put16(f, (uint16_t)s->info.bottom);
        putid(f, "strf"); put32(f, (uint32_t)s->formatsize);
        fwrite(s->format, 1, s->formatsize, f);
        if (s->formatsize & 1) fputc(0, f);
        long strlend = ftell(f);
        fseek(f, strlstart + 4, SEEK_SET); put32(f, (uint32_t)(strlend - strlstart - 8));
        fseek(f, strlend, SEEK_SET);
    }
    long hdrlend = ftell(f);
    fseek(f, hdrlstart + 4, SEEK_SET); put32(f, (uint32_t)(hdrlend - hdrlstart - 8));
    fseek(f, hdrlend, SEEK_SET);
    /* pad the rest of the room with a JUNK chunk, then the movi list */
    putid(f, "JUNK"); put32(f, (uint32_t)(room - 12 - hdrlend - 8));
    fseek(f, room - 12, SEEK_SET);
    putid(f, "LIST"); put32(f, (uint32_t)(moviend - (room - 4))); putid(f, "movi");
    fclose(f);
    for (int i = 0; i < a->count; i++) free(a->streams[i]);
    free(a->index);
    free(a);
    return 0;
}
