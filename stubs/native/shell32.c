/* shell32.c - a stand-in for the Windows DLL shell32.dll, for running under Mono.
 * Mono maps "shell32.dll"/"shell32" to libshell32.so beside the assembly.
 * SHFileOperation: copy/move/delete/rename on real files, no dialogs, no undo, no wildcards,
 * existing targets are overwritten; of the flags only FOF_MULTIDESTFILES (1) is read, which pairs
 * each source with its own target; returns 0 or an errno value (ENOENT = 2, as the Win32 code).
 * Icons: only .ico files; a handle is a low copy of a libgdiplus GpImage* (low_handle), which
 * Mono's Icon.FromHandle and Bitmap.FromHicon accept. libgdiplus is loaded with dlopen, so there
 * is no link dependency. */
#define _GNU_SOURCE
#include <dirent.h>
#include <dlfcn.h>
#include <errno.h>
#include <fcntl.h>
#include <ftw.h>
#include <malloc.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <sys/stat.h>
#include <unistd.h>

typedef struct { /* SHFILEOPSTRUCTW, natural C layout = Mono's sequential layout */
    void *hwnd; unsigned wFunc; const uint16_t *pFrom, *pTo; unsigned short fFlags;
    int fAnyOperationsAborted; void *hNameMappings; const uint16_t *lpszProgressTitle;
} SHFILEOPSTRUCTW;

static size_t len16(const uint16_t *s) { size_t n = 0; while (s[n]) n++; return n; }

static char *u16to8(const uint16_t *s) {
    size_t n = len16(s), i; char *o = malloc(3 * n + 1), *p = o;
    for (i = 0; i < n; i++) {
        uint32_t c = s[i];
        if (c >= 0xD800 && c < 0xDC00 && s[i + 1] >= 0xDC00 && s[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (s[++i] - 0xDC00);
        if (c < 0x80) *p++ = c;
        else if (c < 0x800) { *p++ = 0xC0 | c >> 6; *p++ = 0x80 | (c & 63); }
        else if (c < 0x10000) { *p++ = 0xE0 | c >> 12; *p++ = 0x80 | (c >> 6 & 63); *p++ = 0x80 | (c & 63); }
        else { *p++ = 0xF0 | c >> 18; *p++ = 0x80 | (c >> 12 & 63); *p++ = 0x80 | (c >> 6 & 63); *p++ = 0x80 | (c & 63); }
    }
    *p = 0; return o;
}

static uint16_t *u8to16(const char *s) {
    const unsigned char *p = (const unsigned char *)s; uint16_t *o = malloc(2 * strlen(s) + 2), *q = o;
    while (*p) {
        uint32_t c = *p++; int k = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        if (k) c &= 0x3F >> k;
        while (k-- > 0 && (*p & 0xC0) == 0x80) c = c << 6 | (*p++ & 63);
        if (c >= 0x10000) { c -= 0x10000; *q++ = 0xD800 | c >> 10; *q++ = 0xDC00 | (c & 0x3FF); }
        else *q++ = c;
    }
    *q = 0; return o;
}

static char *join(const char *a, const char *b) {
    char *r = malloc(strlen(a) + strlen(b) + 2); sprintf(r, "%s/%s", a, b); return r;
}

static int copy_tree(const char *s, const char *d) { /* no check for copying a folder into itself */
    struct stat st; char buf[65536]; ssize_t n; int in, out, r = 0;
    if (stat(s, &st)) return errno;
    if (S_ISDIR(st.st_mode)) {
        DIR *dir; struct dirent *e;
        if ((mkdir(d, st.st_mode & 07777) && errno != EEXIST) || !(dir = opendir(s))) return errno;
        while (!r && (e = readdir(dir))) {
            if (!strcmp(e->d_name, ".") || !strcmp(e->d_name, "..")) continue;
            char *a = join(s, e->d_name), *b = join(d, e->d_name);
            r = copy_tree(a, b); free(a); free(b);
        }
        closedir(dir); return r;
    }
    if ((in = open(s, O_RDONLY)) < 0) return errno;
    if ((out = open(d, O_WRONLY | O_CREAT | O_TRUNC, st.st_mode & 0777)) < 0) { r = errno; close(in); return r; }
    while ((n = read(in, buf, sizeof buf)) > 0)
        if (write(out, buf, n) != n) { r = errno ? errno : EIO; break; }
    if (n < 0) r = errno;
    close(in); if (close(out) && !r) r = errno;
    return r;
}

static int rm1(const char *p, const struct stat *s, int f, struct FTW *w) { return remove(p) ? errno : 0; }
static int remove_tree(const char *p) { return nftw(p, rm1, 16, FTW_DEPTH | FTW_PHYS); }

int SHFileOperationW(SHFILEOPSTRUCTW *op) {
    const uint16_t *s, *t; int r = 0;
    if (!op || !op->pFrom || op->wFunc < 1 || op->wFunc > 4) return EINVAL;
    op->fAnyOperationsAborted = 0;
    t = op->pTo && *op->pTo ? op->pTo : NULL;
    for (s = op->pFrom; *s && !r; s += len16(s) + 1) {
        char *src = u16to8(s), *tgt = t && *t ? u16to8(t) : NULL, *dst = NULL, *b; struct stat st;
        for (b = src + strlen(src); b > src + 1 && b[-1] == '/'; ) *--b = 0;
        if (lstat(src, &st)) r = errno;
        else if (op->wFunc == 3) r = remove_tree(src);
        else if (!tgt) r = EINVAL;
        else if (op->wFunc == 4 && !lstat(tgt, &st)) r = EEXIST;
        else {
            if (op->wFunc != 4 && !stat(tgt, &st) && S_ISDIR(st.st_mode)) /* into an existing folder */
                dst = join(tgt, (b = strrchr(src, '/')) ? b + 1 : src);
            if (op->wFunc == 2) r = copy_tree(src, dst ? dst : tgt);
            else if (rename(src, dst ? dst : tgt)) {
                r = errno;
                if (r == EXDEV && op->wFunc == 1 && !(r = copy_tree(src, dst ? dst : tgt))) r = remove_tree(src);
            }
        }
        free(src); free(tgt); free(dst);
        if (t && *t && (op->fFlags & 1)) t += len16(t) + 1;
    }
    return r;
}
int SHFileOperation(SHFILEOPSTRUCTW *op) __attribute__((alias("SHFileOperationW")));

void SHChangeNotify(long id, unsigned flags, const void *a, const void *b) {}

static void *gdip(const char *name) {
    static void *h; static uintptr_t token;
    if (!h && (h = dlopen("libgdiplus.so.0", RTLD_NOW))) {
        struct { uint32_t version; void *cb; int a, b; } in = { 1, 0, 0, 0 };
        int (*startup)(uintptr_t *, void *, void *) = (int (*)(uintptr_t *, void *, void *))dlsym(h, "GdiplusStartup");
        if (startup) startup(&token, &in, NULL);
    }
    return h ? dlsym(h, name) : NULL;
}

static int is_ico(const char *path) {
    unsigned char m[4]; FILE *f = fopen(path, "rb");
    int ok = f && fread(m, 1, 4, f) == 4 && !memcmp(m, "\0\0\1\0", 4);
    if (f) fclose(f);
    return ok;
}

static void *load_ico(const char *path, int index) {
    int (*load)(const uint16_t *, void **) = (int (*)(const uint16_t *, void **))gdip("GdipLoadImageFromFile");
    void *img = NULL; uint16_t *w;
    if (!path || index != 0 || !is_ico(path) || !load) return NULL;
    w = u8to16(path);
    if (load(w, &img)) img = NULL;
    free(w); return img;
}

/* Icon handles are 32-bit ints (ExtractIconExA's, and DestroyIcon's as the callers declare it),
 * but libgdiplus images live at 64-bit addresses.
 * So the GpImage struct is copied into a page below 2 GB (MAP_32BIT), behind a 16-byte header
 * holding ICO_MAGIC, its size and the original; the copy shares the original's pixel data and is
 * only read (Bitmap.FromHicon clones it). DestroyIcon in libuser32.so disposes the original and
 * unmaps the copy. */
#define ICO_MAGIC 0x4F434948u
static int low_handle(void *img) {
    size_t n; char *p;
    if (!img) return 0;
    n = malloc_usable_size(img);
    p = mmap(NULL, n + 16, PROT_READ | PROT_WRITE, MAP_PRIVATE | MAP_ANONYMOUS | MAP_32BIT, -1, 0);
    if (p == MAP_FAILED) { void (*dispose)(void *) = (void (*)(void *))gdip("GdipDisposeImage"); if (dispose) dispose(img); return 0; }
    ((uint32_t *)p)[0] = ICO_MAGIC; ((uint32_t *)p)[1] = n; ((void **)p)[1] = img;
    memcpy(p + 16, img, n);
    return (int)(intptr_t)(p + 16);
}

void *ExtractIconA(void *hinst, const char *file, int index) {
    if (index == -1) return (void *)(intptr_t)(file && is_ico(file)); /* icon count */
    return (void *)(intptr_t)low_handle(load_ico(file, index));
}

int ExtractIconExA(const char *file, int index, int *large, int *small, unsigned n) {
    if (index == -1 && !large && !small) return file && is_ico(file);
    if (!n || (!large && !small) || !file || index != 0 || !is_ico(file)) return 0;
    if (large) *large = low_handle(load_ico(file, 0));
    if (small) *small = low_handle(load_ico(file, 0));
    return (large ? *large : *small) != 0;
}

/* The caller's SHFILEINFO starts with hIcon; only that field is written (SHGFI_ICON 0x100). */
uintptr_t SHGetFileInfo(const char *path, unsigned attr, void **psfi, unsigned cb, unsigned flags) {
    void *img = NULL;
    if (!(flags & 0x100)) return 0;
    img = (void *)(intptr_t)low_handle(load_ico(path, 0));
    if (psfi && cb >= sizeof(void *)) *psfi = img;
    return img != NULL;
}
uintptr_t SHGetFileInfoA(const char *, unsigned, void **, unsigned, unsigned) __attribute__((alias("SHGetFileInfo")));

uintptr_t SHGetFileInfoW(const uint16_t *path, unsigned attr, void **psfi, unsigned cb, unsigned flags) {
    char *p = path ? u16to8(path) : NULL; uintptr_t r = SHGetFileInfo(p, attr, psfi, cb, flags);
    free(p); return r;
}
