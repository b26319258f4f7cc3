/* Stand-in for the Windows calls SysInfo's report makes (advapi32, kernel32, user32), answered from this
   Linux machine. stubs/win32/win32.targets builds it as libwin32.so; 004_SysInfo/src/app.config maps the
   Windows library names to it (Mono dllmap). Strings come as the writable ANSI buffers of VB's Declare;
   the structures have the 32-bit layouts the VB code declares, so sizes are capped at what it can read.
   Drives: "/" is C:, then one letter for each further disk, CD or network volume, in mount order. */
#define _GNU_SOURCE
#include <dlfcn.h>
#include <mntent.h>
#include <pwd.h>
#include <sched.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/stat.h>
#include <sys/statvfs.h>
#include <unistd.h>

typedef unsigned int DWORD;

static DWORD cap(unsigned long long v) { return v > 0x7FFFFFFF ? 0x7FFFFFFF : (DWORD)v; }

/* Copies s with its null into buf; the length copied, or the size needed when buf is too small. */
static DWORD put(const char *s, char *buf, DWORD size)
{
    DWORD n = strlen(s);
    if (n >= size) return n + 1;
    memcpy(buf, s, n + 1);
    return n;
}

int GetUserNameA(char *buf, DWORD *size)
{
    struct passwd *p = getpwuid(getuid());
    DWORD n = p ? put(p->pw_name, buf, *size) : 0;
    int ok = p && n < *size;
    *size = ok ? n + 1 : n;
    return ok;
}

int GetComputerNameA(char *buf, DWORD *size)
{
    char host[256] = "";
    gethostname(host, sizeof host - 1);
    host[strcspn(host, ".")] = 0;
    DWORD n = put(host, buf, *size);
    int ok = n < *size;
    *size = n;
    return ok;
}

DWORD GetWindowsDirectoryA(char *buf, DWORD size) { return put("/", buf, size); }

/* The folder the C library was loaded from. */
DWORD GetSystemDirectoryA(char *buf, DWORD size)
{
    Dl_info i;
    char dir[4096] = "/";
    if (dladdr((void *)gethostname, &i) && i.dli_fname && strrchr(i.dli_fname, '/') > i.dli_fname)
        snprintf(dir, sizeof dir, "%.*s", (int)(strrchr(i.dli_fname, '/') - i.dli_fname), i.dli_fname);
    return put(dir, buf, size);
}

DWORD GetTempPathA(DWORD size, char *buf)
{
    char dir[4096];
    const char *t = getenv("TMP");  /* as Windows: TMP, TEMP, the user's folder, the Windows folder */
    if (!t || !*t) t = getenv("TEMP");
    if (!t || !*t) t = getenv("HOME");
    if (!t || !*t) t = "/";
    snprintf(dir, sizeof dir, "%s%s", t, t[strlen(t) - 1] == '/' ? "" : "/");
    return put(dir, buf, size);
}

static unsigned long long meminfo(const char *key) /* a /proc/meminfo entry, in bytes */
{
    char line[256];
    unsigned long long kb = 0;
    size_t n = strlen(key);
    FILE *f = fopen("/proc/meminfo", "r");
    while (f && fgets(line, sizeof line, f))
        if (!strncmp(line, key, n) && line[n] == ':') { kb = strtoull(line + n + 1, 0, 10); break; }
    if (f) fclose(f);
    return kb * 1024;
}

typedef struct { DWORD length, load, totalPhys, availPhys, totalPageFile, availPageFile, totalVirtual, availVirtual; } MEMORYSTATUS;

void GlobalMemoryStatus(MEMORYSTATUS *m)
{
    unsigned long long total = meminfo("MemTotal"), avail = meminfo("MemAvailable");
    m->length = sizeof *m;
    m->load = total ? (total - avail) * 100 / total : 0;
    m->totalPhys = cap(total);
    m->availPhys = cap(avail);
    m->totalPageFile = cap(total + meminfo("SwapTotal"));
    m->availPageFile = cap(avail + meminfo("SwapFree"));
}

typedef struct { DWORD oemId, pageSize, minAddress, maxAddress, activeProcessorMask, numberOfProcessors, processorType, allocationGranularity, reserved; } SYSTEM_INFO;

void GetSystemInfo(SYSTEM_INFO *s)
{
    cpu_set_t set;
    int i;
    memset(s, 0, sizeof *s);
#if defined(__x86_64__)
    s->oemId = 9; s->processorType = 8664;  /* PROCESSOR_ARCHITECTURE_AMD64, PROCESSOR_AMD_X8664 */
#elif defined(__aarch64__)
    s->oemId = 12;                          /* PROCESSOR_ARCHITECTURE_ARM64 */
#elif defined(__i386__)
    s->processorType = 586;                 /* PROCESSOR_INTEL_PENTIUM */
#endif
    s->pageSize = s->allocationGranularity = sysconf(_SC_PAGESIZE);
    if (sched_getaffinity(0, sizeof set, &set)) {
        s->numberOfProcessors = sysconf(_SC_NPROCESSORS_ONLN);
        return;
    }
    s->numberOfProcessors = CPU_COUNT(&set);
    for (i = 0; i < 32; i++)
        if (CPU_ISSET(i, &set)) s->activeProcessorMask |= 1u << i;
}

static int count, kinds[24];
static char dirs[24][512], types[24][32];

/* GetDriveType's code for a mount: 3 fixed, 4 network, 5 CD-ROM; 0 for none that is a drive. */
static int kind(const struct mntent *m)
{
    const char *t = m->mnt_type;
    if (!strcmp(t, "iso9660") || !strcmp(t, "udf")) return 5;
    if (!strncmp(t, "nfs", 3) || !strcmp(t, "cifs") || !strncmp(t, "smb", 3) || !strcmp(t, "fuse.sshfs")) return 4;
    return !strncmp(m->mnt_fsname, "/dev/", 5) || !strcmp(m->mnt_dir, "/") ? 3 : 0;
}

/* The index of the drive a root names ("D:\"; a root from "\" or "/" is in the one tree, C:), or -1. */
static int drive(const char *root)
{
    FILE *f = setmntent("/proc/self/mounts", "r");
    struct mntent *m;
    struct stat st;
    dev_t devs[24];
    int i;
    count = 1;
    strcpy(dirs[0], "/");
    kinds[0] = 3;
    stat("/", &st);
    devs[0] = st.st_dev;
    while (f && (m = getmntent(f)))
        if (!strcmp(m->mnt_dir, "/")) {
            kinds[0] = kind(m);
            snprintf(types[0], 32, "%s", m->mnt_type);
        } else if (kind(m) && count < 24 && !stat(m->mnt_dir, &st) && S_ISDIR(st.st_mode)) {
            for (i = 0; i < count && devs[i] != st.st_dev; i++);
            if (i < count) continue;
            devs[count] = st.st_dev;
            kinds[count] = kind(m);
            snprintf(dirs[count], 512, "%s", m->mnt_dir);
            snprintf(types[count++], 32, "%s", m->mnt_type);
        }
    if (f) endmntent(f);
    if (!root || root[0] == '\\' || root[0] == '/') return 0;
    i = (root[0] | 32) - 'c';
    return root[0] && root[1] == ':' && (!root[2] || (strchr("\\/", root[2]) && !root[3])) && i >= 0 && i < count ? i : -1;
}

DWORD GetLogicalDriveStringsA(DWORD size, char *buf)
{
    int i;
    drive(0);
    if (size < 4u * count + 1) return 4 * count + 1;
    for (i = 0; i < count; i++) memcpy(buf + 4 * i, (char[]){ 'C' + i, ':', '\\', 0 }, 4);
    buf[4 * count] = 0;
    return 4 * count;
}

DWORD GetDriveTypeA(const char *root)
{
    int i = drive(root);
    return i < 0 ? 1 : kinds[i];  /* 1: DRIVE_NO_ROOT_DIR */
}

int GetDiskFreeSpaceA(const char *root, DWORD *sectorsPerCluster, DWORD *bytesPerSector, DWORD *freeClusters, DWORD *totalClusters)
{
    struct statvfs v;
    int i = drive(root);
    if (i < 0 || statvfs(dirs[i], &v)) return 0;
    *bytesPerSector = 512;
    *sectorsPerCluster = v.f_frsize > 512 ? v.f_frsize / 512 : 1;
    *freeClusters = cap(v.f_bavail * v.f_frsize / 512 / *sectorsPerCluster);
    *totalClusters = cap(v.f_blocks * v.f_frsize / 512 / *sectorsPerCluster);
    return 1;
}

/* The serial is the file system id folded to 32 bits; the name is the mount's type; no label. */
int GetVolumeInformationA(const char *root, char *name, DWORD nameSize, DWORD *serial, DWORD *maxLength, DWORD *flags, char *fsName, DWORD fsNameSize)
{
    struct statvfs v;
    int i = drive(root);
    if (i < 0 || statvfs(dirs[i], &v)) return 0;
    if (name && nameSize) *name = 0;
    if (serial) *serial = (DWORD)(v.f_fsid ^ ((unsigned long long)v.f_fsid >> 32));
    if (maxLength) *maxLength = v.f_namemax;
    if (flags) *flags = 3;  /* FILE_CASE_SENSITIVE_SEARCH | FILE_CASE_PRESERVED_NAMES */
    if (fsName && fsNameSize) put(types[i], fsName, fsNameSize);
    return 1;
}

/* The keyboard model of the X display (its root window's _XKB_RULES_NAMES: rules, model, layout, ...):
   type 4 (IBM enhanced, 12 function keys), or 7 for a Japanese model; 0 without a display. */
int GetKeyboardType(int flag)
{
    void *x = dlopen("libX11.so.6", RTLD_LAZY), *d;
    void *(*open)(const char *) = x ? dlsym(x, "XOpenDisplay") : 0;
    unsigned long (*atom)(void *, const char *, int) = x ? dlsym(x, "XInternAtom") : 0;
    unsigned long (*rootWindow)(void *) = x ? dlsym(x, "XDefaultRootWindow") : 0;
    int (*get)(void *, unsigned long, unsigned long, long, long, int, unsigned long, unsigned long *, int *,
               unsigned long *, unsigned long *, unsigned char **) = x ? dlsym(x, "XGetWindowProperty") : 0;
    int (*xfree)(void *) = x ? dlsym(x, "XFree") : 0, (*close)(void *) = x ? dlsym(x, "XCloseDisplay") : 0;
    unsigned long type, n, after;
    unsigned char *names = 0;
    int format, kb = 0;
    if (!close || !(d = open(0))) return 0;
    if ((type = atom(d, "_XKB_RULES_NAMES", 1))
        && !get(d, rootWindow(d), type, 0, 1024, 0, 31, &type, &format, &n, &after, &names) && names) {
        size_t rules = strlen((char *)names);
        if (rules < n) kb = strncmp((char *)names + rules + 1, "jp", 2) ? 4 : 7;
        xfree(names);
    }
    close(d);
    return flag == 0 ? kb : flag == 2 && kb ? 12 : 0;
}
