/* user32.c - a stand-in for the Windows DLL user32.dll, for running under Mono.
 * Mono maps "user32.dll" to libuser32.so beside the assembly. */
#include <dlfcn.h>
#include <stdint.h>
#include <stdio.h>
#include <sys/mman.h>

/* Only reports the request on stdout; nothing is shut down. Returns nonzero (success). */
int ExitWindowsEx(unsigned flags, unsigned reason) {
    const char *what = flags & 8 ? "power off" : flags & 2 ? "reboot" : flags & 1 ? "shut down" : "log off";
    printf("ExitWindowsEx: %s (flags %u, reason %u)\n", what, flags, reason);
    fflush(stdout);
    return 1;
}

/* The handle is a 32-bit int, as the caller declares it: either a low copy made by
 * libshell32.so's ExtractIconExA (see ICO_MAGIC there) or a libgdiplus image below 2 GB. */
#define ICO_MAGIC 0x4F434948u
int DestroyIcon(int handle) {
    char *p = (char *)(intptr_t)handle; void *h; int (*dispose)(void *);
    if (!p) return 0;
    h = dlopen("libgdiplus.so.0", RTLD_NOW);
    dispose = h ? (int (*)(void *))dlsym(h, "GdipDisposeImage") : NULL;
    if (((uintptr_t)p & 0xFFF) == 16 && ((uint32_t *)(p - 16))[0] == ICO_MAGIC) {
        if (dispose) dispose(((void **)(p - 16))[1]);
        munmap(p - 16, ((uint32_t *)(p - 16))[1] + 16);
    } else if (dispose) dispose(p);
    if (h) dlclose(h);
    return 1;
}
