/* Stand-in for the four calls of Windows' kernel32 that the program makes to read X-Sim's shared
 * slot, over POSIX shared memory: the mapping "Global\xsimgaugeslot" is the object
 * shm_open("/Global\xsimgaugeslot"), the file /dev/shm/Global\xsimgaugeslot. Mono finds it as
 * libkernel32.so through LD_LIBRARY_PATH, which stubs/run sets.
 * A handle is its file descriptor + 1, so 0 stays "no such mapping". As on Windows, a handle stays
 * open until CloseHandle, and a view stays mapped until UnmapViewOfFile. */
#include <fcntl.h>
#include <stdio.h>
#include <sys/mman.h>
#include <sys/stat.h>
#include <unistd.h>

#define MAXVIEWS 64
static struct { void *base; size_t length; } views[MAXVIEWS];

int OpenFileMappingA(int access, int inherit, const char *name)
{
    char path[256];
    snprintf(path, sizeof path, "/%s", name);
    int fd = shm_open(path, O_RDWR, 0);
    return fd < 0 ? 0 : fd + 1;
}

void *MapViewOfFile(int handle, int access, int offsetHigh, int offsetLow, int bytes)
{
    int fd = handle - 1;
    struct stat st;
    off_t offset = ((off_t)offsetHigh << 32) | (unsigned)offsetLow;
    if (fstat(fd, &st) < 0)
        return NULL;
    size_t length = bytes ? (size_t)bytes : (size_t)(st.st_size - offset);
    void *base = mmap(NULL, length, PROT_READ | PROT_WRITE, MAP_SHARED, fd, offset);
    if (base == MAP_FAILED)
        return NULL;
    for (int i = 0; i < MAXVIEWS; i++)
        if (!views[i].base) {
            views[i].base = base;
            views[i].length = length;
            break;
        }
    return base;
}

int UnmapViewOfFile(void *base)
{
    for (int i = 0; i < MAXVIEWS; i++)
        if (views[i].base == base) {
            views[i].base = NULL;
            return munmap(base, views[i].length) == 0;
        }
    return 0;
}

int CloseHandle(int handle)
{
    return close(handle - 1) == 0;
}
