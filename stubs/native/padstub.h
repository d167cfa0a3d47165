/*
 * Shared part of the stand-ins for the signature pads' Windows DLLs (JTNetSPL.dll and
 * NICEPOSICV105.dll): writes a blank bitmap where the DLL would put the captured signature.
 * No pad is read. The "signature" is a fixed dark stroke on a white 64x32 24-bit BMP, so the
 * calling code sees a real file it can copy and display.
 *
 * Everything here is static and included into each library, so the libraries export only the
 * functions that src/modSign.vb declares.
 */
#ifndef PADSTUB_H
#define PADSTUB_H

#define _GNU_SOURCE
#include <dlfcn.h>
#include <errno.h>
#include <limits.h>
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <unistd.h>

#define PADSTUB_EXPORT __attribute__((visibility("default")))

#define PADSTUB_BMP_W 64
#define PADSTUB_BMP_H 32

/* The name the program's folder gets the bitmap under (Application.StartupPath & "\SignDataBmp.bmp"). */
#define PADSTUB_SIGN_BMP_NAME "SignDataBmp.bmp"

static inline void padstub_le16(unsigned char *p, unsigned v)
{
    p[0] = (unsigned char)(v & 0xff);
    p[1] = (unsigned char)((v >> 8) & 0xff);
}

static inline void padstub_le32(unsigned char *p, unsigned long v)
{
    p[0] = (unsigned char)(v & 0xff);
    p[1] = (unsigned char)((v >> 8) & 0xff);
    p[2] = (unsigned char)((v >> 16) & 0xff);
    p[3] = (unsigned char)((v >> 24) & 0xff);
}

/* Sets a 2x2 dot at (x, y), y counted from the top; pixels are stored bottom-up as BMP wants. */
static inline void padstub_dot(unsigned char *pixels, int stride, int x, int y)
{
    int dx, dy;
    for (dy = 0; dy < 2; dy++) {
        for (dx = 0; dx < 2; dx++) {
            int px = x + dx, py = y + dy;
            unsigned char *p;
            if (px < 0 || px >= PADSTUB_BMP_W || py < 0 || py >= PADSTUB_BMP_H)
                continue;
            p = pixels + (size_t)(PADSTUB_BMP_H - 1 - py) * (size_t)stride + (size_t)px * 3;
            p[0] = 0x60; /* B */
            p[1] = 0x20; /* G */
            p[2] = 0x20; /* R: a dark navy ink */
        }
    }
}

static inline void padstub_line(unsigned char *pixels, int stride, int x0, int y0, int x1, int y1)
{
    int dx = abs(x1 - x0), sx = x0 < x1 ? 1 : -1;
    int dy = -abs(y1 - y0), sy = y0 < y1 ? 1 : -1;
    int err = dx + dy;
    for (;;) {
        int e2;
        padstub_dot(pixels, stride, x0, y0);
        if (x0 == x1 && y0 == y1)
            break;
        e2 = 2 * err;
        if (e2 >= dy) { err += dy; x0 += sx; }
        if (e2 <= dx) { err += dx; y0 += sy; }
    }
}

/*
 * Writes the stand-in signature bitmap to path. Returns 1 on success, 0 on failure
 * (errno tells why).
 */
static inline int padstub_write_bmp(const char *path)
{
    /* A scribble standing in for a hand-written signature. */
    static const int stroke[][2] = {
        {4, 22}, {9, 8}, {13, 24}, {18, 10}, {22, 21}, {27, 12}, {31, 19},
        {36, 9}, {40, 23}, {45, 14}, {50, 20}, {55, 11}, {60, 18}
    };
    const int stride = (PADSTUB_BMP_W * 3 + 3) & ~3;
    const unsigned long image_size = (unsigned long)stride * PADSTUB_BMP_H;
    const unsigned long file_size = 54 + image_size;
    unsigned char header[54];
    unsigned char *pixels;
    size_t i;
    FILE *f;
    int ok;

    pixels = malloc(image_size);
    if (pixels == NULL)
        return 0;
    memset(pixels, 0xff, image_size);
    for (i = 0; i + 1 < sizeof stroke / sizeof stroke[0]; i++)
        padstub_line(pixels, stride, stroke[i][0], stroke[i][1], stroke[i + 1][0], stroke[i + 1][1]);
    /* underline */
    padstub_line(pixels, stride, 6, 28, 58, 27);

    memset(header, 0, sizeof header);
    /* BITMAPFILEHEADER */
    header[0] = 'B';
    header[1] = 'M';
    padstub_le32(header + 2, file_size);
    padstub_le32(header + 10, 54);              /* offset of the pixel data */
    /* BITMAPINFOHEADER */
    padstub_le32(header + 14, 40);
    padstub_le32(header + 18, PADSTUB_BMP_W);
    padstub_le32(header + 22, PADSTUB_BMP_H);   /* positive: bottom-up rows */
    padstub_le16(header + 26, 1);               /* planes */
    padstub_le16(header + 28, 24);              /* bits per pixel */
    padstub_le32(header + 30, 0);               /* BI_RGB */
    padstub_le32(header + 34, image_size);
    padstub_le32(header + 38, 3780);            /* 96 dpi */
    padstub_le32(header + 42, 3780);

    f = fopen(path, "wb");
    if (f == NULL) {
        free(pixels);
        return 0;
    }
    ok = fwrite(header, 1, sizeof header, f) == sizeof header
         && fwrite(pixels, 1, image_size, f) == image_size;
    free(pixels);
    if (fclose(f) != 0)
        ok = 0;
    if (!ok)
        remove(path);
    return ok;
}

/*
 * Copies a path handed over by the VB code, turning Windows '\' separators into '/'.
 * The VB code builds Application.StartupPath & "\SignDataBmp.bmp"; run with MONO_IOMAP=all,
 * Mono's own File.Exists/FileCopy map that '\' to '/', so the file has to be written under the
 * '/' name for them to find it. Returns a malloc'd string, or NULL.
 */
static inline char *padstub_unix_path(const char *path)
{
    char *copy, *p;
    if (path == NULL || path[0] == '\0')
        return NULL;
    copy = strdup(path);
    if (copy == NULL)
        return NULL;
    for (p = copy; *p; p++)
        if (*p == '\\')
            *p = '/';
    return copy;
}

/*
 * VB passes "ByVal x As String" of a Declare as a modifiable string buffer (VBByRefStr) and
 * copies the buffer back into the string after the call. Mono 6.8 does that copy-back by
 * decoding the first Length bytes of the buffer as UTF-8, Length being the string's length in
 * UTF-16 units. For a non-ASCII string (the Korean pad message) the UTF-8 text is longer, the
 * cut falls inside a character and Mono throws "Partial byte sequence encountered in the
 * input" after the call returns. So every string argument is trimmed in place to the whole
 * characters that fit in those bytes, the rest of them set to spaces (Mono keeps NULs as
 * characters, so spaces are the milder filler). ASCII-only strings are left exactly as they are.
 * Returns 1 when the string had to be shortened (the caller's variable will then hold less).
 */
static inline int padstub_fit_vbbyrefstr(char *s)
{
    size_t units = 0, len, i, keep = 0;
    if (s == NULL)
        return 0;
    len = strlen(s);
    for (i = 0; i < len; i++) {
        unsigned char c = (unsigned char)s[i];
        if ((c & 0xc0) == 0x80)
            continue;               /* continuation byte */
        units += c >= 0xf0 ? 2 : 1; /* 4-byte sequences are surrogate pairs in UTF-16 */
    }
    if (units >= len)
        return 0;                   /* all ASCII: the copy-back reads the whole string */
    /* keep the longest run of whole characters within the first `units` bytes */
    while (keep < units) {
        unsigned char c = (unsigned char)s[keep];
        size_t n = c < 0x80 ? 1 : c < 0xe0 ? 2 : c < 0xf0 ? 3 : 4;
        if (keep + n > units)
            break;
        keep += n;
    }
    memset(s + keep, ' ', units - keep);
    return 1;
}

static inline int padstub_ends_with_exe(const char *s)
{
    size_t n = strlen(s);
    return n > 4 && strcasecmp(s + n - 4, ".exe") == 0;
}

/* Turns the file path in buf into its directory, in place ("x.exe" becomes "."). */
static inline void padstub_to_dirname(char *buf)
{
    char *slash = strrchr(buf, '/');
    if (slash == NULL)
        strcpy(buf, ".");
    else if (slash == buf)
        buf[1] = '\0';
    else
        *slash = '\0';
}

/*
 * Makes the possibly relative file path `file` absolute (against the current directory)
 * and stores its directory in out. Returns 1 on success.
 */
static inline int padstub_dir_of(const char *file, char *out, size_t outlen)
{
    char buf[PATH_MAX];
    if (file[0] == '/') {
        if (strlen(file) >= sizeof buf)
            return 0;
        strcpy(buf, file);
    } else {
        char cwd[PATH_MAX];
        if (getcwd(cwd, sizeof cwd) == NULL)
            return 0;
        if ((size_t)snprintf(buf, sizeof buf, "%s/%s", cwd, file) >= sizeof buf)
            return 0;
    }
    padstub_to_dirname(buf);
    if (strlen(buf) >= outlen)
        return 0;
    strcpy(out, buf);
    return 1;
}

#ifndef PADSTUB_NO_MONO_LOOKUP
/*
 * Asks the Mono runtime hosting us for the main assembly's file, the same file
 * Application.StartupPath is taken from. The symbols are looked up at run time, so the
 * library does not depend on libmono and this simply fails outside Mono.
 */
static inline int padstub_dir_from_mono(char *out, size_t outlen)
{
    typedef void *(*get_main_fn)(void);
    typedef void *(*get_image_fn)(void *);
    typedef const char *(*get_filename_fn)(void *);
    get_main_fn get_main = (get_main_fn)dlsym(RTLD_DEFAULT, "mono_assembly_get_main");
    get_image_fn get_image = (get_image_fn)dlsym(RTLD_DEFAULT, "mono_assembly_get_image");
    get_filename_fn get_filename = (get_filename_fn)dlsym(RTLD_DEFAULT, "mono_image_get_filename");
    void *assembly, *image;
    const char *file;

    if (get_main == NULL || get_image == NULL || get_filename == NULL)
        return 0;
    assembly = get_main();
    if (assembly == NULL)
        return 0;
    image = get_image(assembly);
    if (image == NULL)
        return 0;
    file = get_filename(image);
    if (file == NULL || file[0] == '\0')
        return 0;
    return padstub_dir_of(file, out, outlen);
}
#endif

/*
 * Finds the first argument of this process ending in ".exe" (under Mono the process is
 * "mono" and the program's .exe is one of its arguments).
 */
static inline int padstub_dir_from_cmdline(char *out, size_t outlen)
{
    char *data = NULL;
    size_t len = 0, cap = 0;
    size_t pos;
    int found = 0;
    FILE *f = fopen("/proc/self/cmdline", "rb");
    if (f == NULL)
        return 0;
    for (;;) {
        size_t got;
        if (len + 4096 + 1 > cap) {
            char *bigger;
            cap = cap ? cap * 2 : 8192;
            bigger = realloc(data, cap);
            if (bigger == NULL) {
                free(data);
                fclose(f);
                return 0;
            }
            data = bigger;
        }
        got = fread(data + len, 1, 4096, f);
        len += got;
        if (got == 0)
            break;
    }
    fclose(f);
    if (data == NULL)
        return 0;
    data[len] = '\0';
    for (pos = 0; pos < len; pos += strlen(data + pos) + 1) {
        if (padstub_ends_with_exe(data + pos)) {
            found = padstub_dir_of(data + pos, out, outlen);
            break;
        }
    }
    free(data);
    return found;
}

/*
 * The program's folder (Application.StartupPath): the main assembly's directory as Mono
 * knows it, else the directory of the first ".exe" argument on the command line, else the
 * current directory.
 */
static inline int padstub_program_dir(char *out, size_t outlen)
{
#ifndef PADSTUB_NO_MONO_LOOKUP
    if (padstub_dir_from_mono(out, outlen))
        return 1;
#endif
    if (padstub_dir_from_cmdline(out, outlen))
        return 1;
    return getcwd(out, outlen) != NULL;
}

/* Optional trace to stderr, switched on by PADSTUB_TRACE=1 in the environment. */
static inline void padstub_trace(const char *lib, const char *fmt, ...) __attribute__((format(printf, 2, 3)));
static inline void padstub_trace(const char *lib, const char *fmt, ...)
{
    va_list ap;
    const char *t = getenv("PADSTUB_TRACE");
    if (t == NULL || t[0] == '\0' || strcmp(t, "0") == 0)
        return;
    fprintf(stderr, "[%s stand-in] ", lib);
    va_start(ap, fmt);
    vfprintf(stderr, fmt, ap);
    va_end(ap);
    fputc('\n', stderr);
}

#endif /* PADSTUB_H */
