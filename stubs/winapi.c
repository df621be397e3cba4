/*
 * Stand-in for the Windows DLL functions that the program calls, for Mono on Linux/X11.
 * It is not Windows: it holds only the called functions, doing their work on this host.
 *   kernel32: GetPrivateProfileStringW, WritePrivateProfileStringW (a real INI file, UTF-8)
 *   user32:   PrintWindow (the X11 window's own pixels, drawn through libgdiplus),
 *             GetWindowLongA, SetWindowLongA (the value kept per window and index)
 * Built as libkernel32.so and libuser32.so by the README's commands.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>
#include <X11/extensions/Xcomposite.h>

typedef uint16_t WCHAR;

/* ---- UTF-16 <-> UTF-8 ---- */

static char *utf8_from_wide(const WCHAR *w)
{
    size_t n = 0, i, o = 0;
    char *s;
    if (!w) return NULL;
    while (w[n]) n++;
    s = malloc(n * 3 + 1);
    for (i = 0; i < n; i++) {
        uint32_t c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n && w[i + 1] >= 0xDC00 && w[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (c < 0x80) s[o++] = (char)c;
        else if (c < 0x800) { s[o++] = 0xC0 | (c >> 6); s[o++] = 0x80 | (c & 0x3F); }
        else if (c < 0x10000) { s[o++] = 0xE0 | (c >> 12); s[o++] = 0x80 | ((c >> 6) & 0x3F); s[o++] = 0x80 | (c & 0x3F); }
        else { s[o++] = 0xF0 | (c >> 18); s[o++] = 0x80 | ((c >> 12) & 0x3F); s[o++] = 0x80 | ((c >> 6) & 0x3F); s[o++] = 0x80 | (c & 0x3F); }
    }
    s[o] = 0;
    return s;
}

/* Writes at most size - 1 UTF-16 units of s into out, NUL-terminated; returns the units written. */
static int wide_from_utf8(const char *s, WCHAR *out, int size)
{
    const unsigned char *p = (const unsigned char *)s;
    int o = 0;
    if (size <= 0) return 0;
    while (*p && o < size - 1) {
        uint32_t c = *p++;
        if (c >= 0xF0 && p[0] && p[1] && p[2]) { c = ((c & 0x07) << 18) | ((p[0] & 0x3F) << 12) | ((p[1] & 0x3F) << 6) | (p[2] & 0x3F); p += 3; }
        else if (c >= 0xE0 && p[0] && p[1]) { c = ((c & 0x0F) << 12) | ((p[0] & 0x3F) << 6) | (p[1] & 0x3F); p += 2; }
        else if (c >= 0xC0 && p[0]) { c = ((c & 0x1F) << 6) | (p[0] & 0x3F); p += 1; }
        if (c >= 0x10000) {
            if (o + 2 > size - 1) break;
            c -= 0x10000;
            out[o++] = 0xD800 + (c >> 10);
            out[o++] = 0xDC00 + (c & 0x3FF);
        } else {
            out[o++] = (WCHAR)c;
        }
    }
    out[o] = 0;
    return o;
}

/* ---- INI file ---- */

typedef struct { char **line; int count; } Lines;

static char *trim(char *s)
{
    char *e;
    while (*s == ' ' || *s == '\t') s++;
    e = s + strlen(s);
    while (e > s && (e[-1] == ' ' || e[-1] == '\t' || e[-1] == '\r' || e[-1] == '\n')) *--e = 0;
    return s;
}

static void read_lines(const char *path, Lines *ls)
{
    FILE *f = fopen(path, "rb");
    char buf[65536];
    ls->line = NULL;
    ls->count = 0;
    if (!f) return;
    while (fgets(buf, sizeof buf, f)) {
        size_t n = strlen(buf);
        while (n && (buf[n - 1] == '\n' || buf[n - 1] == '\r')) buf[--n] = 0;
        ls->line = realloc(ls->line, sizeof(char *) * (ls->count + 1));
        ls->line[ls->count++] = strdup(buf);
    }
    fclose(f);
}

static void free_lines(Lines *ls)
{
    int i;
    for (i = 0; i < ls->count; i++) free(ls->line[i]);
    free(ls->line);
}

/* The section's name when the line is "[name]", else NULL; the copy is the caller's to free. */
static char *section_of(const char *line)
{
    char *s = strdup(line), *t = trim(s), *r = NULL;
    size_t n = strlen(t);
    if (n >= 2 && t[0] == '[' && t[n - 1] == ']') {
        t[n - 1] = 0;
        r = strdup(trim(t + 1));
    }
    free(s);
    return r;
}

/* True when the line is "key=value" for the key, ignoring case; *value then points into the line. */
static int key_matches(char *line, const char *key, char **value)
{
    char *eq = strchr(line, '='), *k;
    int same;
    if (!eq) return 0;
    *eq = 0;
    k = trim(line);
    same = strcasecmp(k, key) == 0;
    *eq = '=';
    if (same && value) *value = eq + 1;
    return same;
}

/* Index of the section's header line, or -1; *end is the index after the section's last line. */
static int find_section(Lines *ls, const char *app, int *end)
{
    int i, start = -1;
    for (i = 0; i < ls->count; i++) {
        char *name = section_of(ls->line[i]);
        if (name) {
            int same = strcasecmp(name, app) == 0;
            free(name);
            if (start >= 0) break;
            if (same) start = i;
        }
    }
    *end = i;
    return start;
}

int GetPrivateProfileStringW(const WCHAR *lpAppName, const WCHAR *lpKeyName, const WCHAR *lpDefault,
                             WCHAR *lpReturnedString, int nSize, const WCHAR *lpFileName)
{
    char *app = utf8_from_wide(lpAppName), *key = utf8_from_wide(lpKeyName);
    char *def = utf8_from_wide(lpDefault), *path = utf8_from_wide(lpFileName);
    char *found = NULL, *value;
    int start, end, i, n;
    Lines ls;
    read_lines(path ? path : "", &ls);
    if (app && key) {
        start = find_section(&ls, app, &end);
        for (i = start + 1; start >= 0 && i < end && !found; i++)
            if (key_matches(ls.line[i], key, &value)) found = strdup(trim(value));
    }
    n = wide_from_utf8(found ? found : (def ? def : ""), lpReturnedString, nSize);
    free(found); free_lines(&ls);
    free(app); free(key); free(def); free(path);
    return n;
}

int WritePrivateProfileStringW(const WCHAR *lpAppName, const WCHAR *lpKeyName, const WCHAR *lpString,
                               const WCHAR *lpFileName)
{
    char *app = utf8_from_wide(lpAppName), *key = utf8_from_wide(lpKeyName);
    char *val = utf8_from_wide(lpString), *path = utf8_from_wide(lpFileName);
    char *added = NULL;
    int start, end, i, at = -1, removed_from = -1, removed_to = -1, ok = 0;
    Lines ls;
    FILE *f;
    if (!app || !path) goto done;
    read_lines(path, &ls);
    start = find_section(&ls, app, &end);
    if (!key) {
        /* A NULL key deletes the whole section. */
        if (start >= 0) { removed_from = start; removed_to = end; }
    } else {
        for (i = start + 1; start >= 0 && i < end; i++)
            if (key_matches(ls.line[i], key, NULL)) { removed_from = i; removed_to = i + 1; break; }
        if (val) {
            added = malloc(strlen(key) + strlen(val) + 2);
            sprintf(added, "%s=%s", key, val);
            if (removed_from >= 0) {
                at = removed_from;
            } else if (start >= 0) {
                /* A new key goes after the section's last non-blank line. */
                at = end;
                while (at > start + 1 && trim(ls.line[at - 1])[0] == 0) at--;
            }
        }
    }
    f = fopen(path, "wb");
    if (f) {
        for (i = 0; i <= ls.count; i++) {
            if (i == at) fprintf(f, "%s\r\n", added);
            if (i < ls.count && (i < removed_from || i >= removed_to)) fprintf(f, "%s\r\n", ls.line[i]);
        }
        if (added && at < 0) fprintf(f, "[%s]\r\n%s\r\n", app, added);
        ok = fclose(f) == 0;
    }
    free_lines(&ls);
done:
    free(added); free(app); free(key); free(val); free(path);
    return ok;
}

/* ---- PrintWindow: the window's pixels into the Graphics behind hdc ---- */

/* libgdiplus: Graphics.GetHdc hands back the GpGraphics itself and marks it busy. */
extern int GdipGetDC(void *graphics, void **hdc);
extern int GdipReleaseDC(void *graphics, void *hdc);
extern int GdipCreateBitmapFromScan0(int width, int height, int stride, int format, unsigned char *scan0, void **bitmap);
extern int GdipDrawImageRectI(void *graphics, void *image, int x, int y, int width, int height);
extern int GdipDisposeImage(void *image);
#define PixelFormat32bppARGB 0x0026200A

static Display *display;

/* Windows' PrintWindow draws the window itself, whatever lies over it. Here every top-level window
 * is redirected to a pixmap of its own from the start, so that XGetImage reads the window's own
 * pixels and not those of another window over it. */
__attribute__((constructor)) static void redirect_windows(void)
{
    int event_base, error_base;
    if (!getenv("DISPLAY") || !(display = XOpenDisplay(NULL))) return;
    if (XCompositeQueryExtension(display, &event_base, &error_base))
        XCompositeRedirectSubwindows(display, DefaultRootWindow(display), CompositeRedirectAutomatic);
    XFlush(display);
}

int PrintWindow(unsigned long hWnd, void *hdcBlt, unsigned int nFlags)
{
    XWindowAttributes wa, ra;
    Window child;
    XImage *img;
    int rx, ry, x0, y0, x1, y1, w, h, x, y, ok;
    uint32_t *pixels;
    void *bitmap = NULL, *h2;
    (void)nFlags;
    if (!display && !(display = XOpenDisplay(NULL))) return 0;
    if (!XGetWindowAttributes(display, hWnd, &wa) || wa.map_state != IsViewable) return 0;
    XGetWindowAttributes(display, wa.root, &ra);
    XTranslateCoordinates(display, hWnd, wa.root, 0, 0, &rx, &ry, &child);
    /* XGetImage needs a rectangle that lies on the screen. */
    x0 = rx < 0 ? -rx : 0;
    y0 = ry < 0 ? -ry : 0;
    x1 = rx + wa.width > ra.width ? ra.width - rx : wa.width;
    y1 = ry + wa.height > ra.height ? ra.height - ry : wa.height;
    w = x1 - x0;
    h = y1 - y0;
    if (w <= 0 || h <= 0) return 0;
    XSync(display, False);
    img = XGetImage(display, hWnd, x0, y0, w, h, AllPlanes, ZPixmap);
    if (!img) return 0;
    pixels = malloc((size_t)w * h * 4);
    for (y = 0; y < h; y++)
        for (x = 0; x < w; x++)
            pixels[(size_t)y * w + x] = (uint32_t)XGetPixel(img, x, y) | 0xFF000000u;
    XDestroyImage(img);
    GdipReleaseDC(hdcBlt, hdcBlt);
    ok = GdipCreateBitmapFromScan0(w, h, w * 4, PixelFormat32bppARGB, (unsigned char *)pixels, &bitmap) == 0
         && GdipDrawImageRectI(hdcBlt, bitmap, x0, y0, w, h) == 0;
    if (bitmap) GdipDisposeImage(bitmap);
    GdipGetDC(hdcBlt, &h2);
    free(pixels);
    return ok;
}

/* ---- GetWindowLongA / SetWindowLongA: the value kept for each window and index ---- */

typedef struct { void *hwnd; int index; int value; } WindowLong;
static WindowLong *longs;
static int long_count;

static WindowLong *window_long(void *hwnd, int index)
{
    int i;
    for (i = 0; i < long_count; i++)
        if (longs[i].hwnd == hwnd && longs[i].index == index) return &longs[i];
    longs = realloc(longs, sizeof(WindowLong) * (long_count + 1));
    longs[long_count].hwnd = hwnd;
    longs[long_count].index = index;
    longs[long_count].value = 0;
    return &longs[long_count++];
}

int GetWindowLongA(void *hwnd, int nIndex)
{
    return window_long(hwnd, nIndex)->value;
}

int SetWindowLongA(void *hwnd, int nIndex, int dwNewLong)
{
    WindowLong *l = window_long(hwnd, nIndex);
    int old = l->value;
    l->value = dwNewLong;
    return old;
}
