/* Stand-in for the native MachineID library that MainForm.vb declares as Lib "MachineID.dll",
 * which is a Windows DLL and not to be had here. Built by gcc into libMachineID.so beside each
 * built .exe. It reads this machine's hardware from files under "/" (or the folder named by
 * MACHINEID_ROOT, read at each call) and makes the ID from them.
 * Marshalling as VB Declare does it: Boolean is a 4-byte int, String a char* (UTF-8 under Mono);
 * GetMachineID's string is malloc'd, for the runtime frees it with free(). */
#include <glob.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef struct { char *s; size_t n; } Text;

static int useHDD = 1, useCPU = 1, useBIOS = 1;
static char *extraInfo, *separator; /* NULL until set: "" and "-" */

static void append(Text *t, const char *s, size_t n)
{
    t->s = realloc(t->s, t->n + n + 1);
    memcpy(t->s + t->n, s, n);
    t->n += n;
    t->s[t->n] = '\0';
}

static void keep(char **slot, const char *value)
{
    free(*slot);
    *slot = strdup(value ? value : "");
}

/* The path under the root folder: "/", or MACHINEID_ROOT where it is set. */
static const char *underRoot(char full[4096], const char *path)
{
    const char *root = getenv("MACHINEID_ROOT");
    snprintf(full, 4096, "%s/%s", root ? root : "/", path);
    return full;
}

/* Adds the file's content to t; a missing file reads as empty. Tells whether it was there. */
static int readFile(Text *t, const char *fullPath)
{
    FILE *f = fopen(fullPath, "r");
    char buf[4096];
    size_t n;
    if (!f) return 0;
    while ((n = fread(buf, 1, sizeof buf, f)) > 0) append(t, buf, n);
    fclose(f);
    return 1;
}

/* Tells whether the key of a "key : value" line of proc/cpuinfo is one of keys. */
static int hasKey(const char *line, const char *const keys[])
{
    const char *colon = strchr(line, ':');
    size_t n;
    int i;
    if (!colon) return 0;
    for (n = colon - line; n > 0 && (line[n - 1] == ' ' || line[n - 1] == '\t'); n--) {}
    for (i = 0; keys[i]; i++)
        if (strlen(keys[i]) == n && strncmp(line, keys[i], n) == 0) return 1;
    return 0;
}

/* Adds the first processor's lines of proc/cpuinfo whose key is one of keys. */
static void readCpuLines(Text *t, const char *const keys[])
{
    char path[4096], line[8192];
    FILE *f = fopen(underRoot(path, "proc/cpuinfo"), "r");
    if (!f) return;
    while (fgets(line, sizeof line, f) && line[0] != '\n')
        if (hasKey(line, keys)) append(t, line, strlen(line));
    fclose(f);
}

/* HDD: the serial of the first disk in name order that has one. */
static void readHDD(Text *t)
{
    char pattern[4096], serial[4096];
    glob_t disks;
    size_t i;
    if (glob(underRoot(pattern, "sys/block/*"), 0, NULL, &disks) != 0) return;
    for (i = 0; i < disks.gl_pathc; i++) {
        snprintf(serial, sizeof serial, "%s/serial", disks.gl_pathv[i]);
        if (readFile(t, serial)) break;
        snprintf(serial, sizeof serial, "%s/device/serial", disks.gl_pathv[i]);
        if (readFile(t, serial)) break;
    }
    globfree(&disks);
}

static void readCPU(Text *t)
{
    static const char *const keys[] = {"vendor_id", "cpu family", "model", "model name", "stepping",
        "CPU implementer", "CPU architecture", "CPU variant", "CPU part", "CPU revision", NULL};
    readCpuLines(t, keys);
}

static void readBIOS(Text *t)
{
    static const char *const files[] = {"sys/class/dmi/id/bios_vendor", "sys/class/dmi/id/bios_version",
        "sys/class/dmi/id/bios_date"};
    char path[4096];
    int i;
    for (i = 0; i < 3; i++) readFile(t, underRoot(path, files[i]));
}

/* Adds to the ID the FNV-1a hash of the part's text followed by the extra info, as 8 hex digits. */
static void appendGroup(Text *id, const Text *part)
{
    const char *extra = extraInfo ? extraInfo : "", *sep = separator ? separator : "-";
    uint32_t hash = 2166136261u;
    char group[9];
    size_t i;
    for (i = 0; i < part->n; i++) hash = (hash ^ (unsigned char)part->s[i]) * 16777619u;
    for (i = 0; extra[i]; i++) hash = (hash ^ (unsigned char)extra[i]) * 16777619u;
    if (id->n > 0) append(id, sep, strlen(sep));
    snprintf(group, sizeof group, "%08X", hash);
    append(id, group, 8);
}

void SetHardware(int HDD, int CPU, int BIOS)
{
    useHDD = HDD;
    useCPU = CPU;
    useBIOS = BIOS;
}

void UserExtraInfo(const char *Value)
{
    keep(&extraInfo, Value);
}

void SetSeparator(const char *Value)
{
    keep(&separator, Value);
}

char *GetMachineID(void)
{
    void (*const readers[])(Text *) = {readHDD, readCPU, readBIOS};
    const int used[] = {useHDD, useCPU, useBIOS};
    Text id = {NULL, 0};
    int i;
    append(&id, "", 0);
    for (i = 0; i < 3; i++) {
        Text part = {NULL, 0};
        if (!used[i]) continue;
        readers[i](&part);
        appendGroup(&id, &part);
        free(part.s);
    }
    return id.s;
}

/* Tells whether the file names one of vendors. */
static int names(const char *path, const char *const vendors[])
{
    Text t = {NULL, 0};
    char full[4096];
    int i, found = 0;
    readFile(&t, underRoot(full, path));
    for (i = 0; t.s && vendors[i] && !found; i++) found = strstr(t.s, vendors[i]) != NULL;
    free(t.s);
    return found;
}

int IsVirtualMachine(void)
{
    static const char *const flagKeys[] = {"flags", NULL};
    static const char *const vendors[] = {"QEMU", "KVM", "VMware", "VirtualBox", "Xen", "Bochs", NULL};
    Text flags = {NULL, 0};
    int found;
    readCpuLines(&flags, flagKeys);
    found = flags.s && strstr(flags.s, "hypervisor") != NULL;
    free(flags.s);
    return found || names("sys/class/dmi/id/sys_vendor", vendors) || names("sys/class/dmi/id/product_name", vendors);
}
