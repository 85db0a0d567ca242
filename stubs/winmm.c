/* Stand-in for Windows' winmm.dll (audio device lists), built as libwinmm.so.
 * It reports the devices named in WINMM_IN_DEVICES and WINMM_OUT_DEVICES,
 * separated by ';' (for example WINMM_IN_DEVICES="Microphone;Line in").
 * Build: gcc -shared -fPIC -o stubs/libwinmm.so stubs/winmm.c */
#include <stdlib.h>
#include <string.h>

#define MAXPNAMELEN 32

/* Copies device number id of the list in variable var into name; returns the device count. */
static unsigned device(const char *var, unsigned id, char *name)
{
    const char *list = getenv(var);
    unsigned count = 0;
    if (list == NULL || *list == '\0')
        return 0;
    for (const char *p = list;; count++) {
        const char *end = strchr(p, ';');
        size_t len = end ? (size_t)(end - p) : strlen(p);
        if (name != NULL && count == id) {
            if (len >= MAXPNAMELEN)
                len = MAXPNAMELEN - 1;
            memcpy(name, p, len);
            name[len] = '\0';
        }
        if (end == NULL)
            return count + 1;
        p = end + 1;
    }
}

/* WAVEINCAPSA and WAVEOUTCAPSA share their head: ids, version, then the name. */
typedef struct {
    unsigned short wMid, wPid;
    unsigned int vDriverVersion;
    char szPname[MAXPNAMELEN];
} CAPSHEAD;

static unsigned caps(const char *var, unsigned id, void *lpCaps, unsigned size)
{
    if (lpCaps == NULL || size < sizeof(CAPSHEAD) || id >= device(var, 0, NULL))
        return 2; /* MMSYSERR_BADDEVICEID */
    memset(lpCaps, 0, size);
    device(var, id, ((CAPSHEAD *)lpCaps)->szPname);
    return 0;
}

unsigned waveInGetNumDevs(void) { return device("WINMM_IN_DEVICES", 0, NULL); }
unsigned waveOutGetNumDevs(void) { return device("WINMM_OUT_DEVICES", 0, NULL); }
unsigned waveInGetDevCapsA(unsigned id, void *lpCaps, unsigned size) { return caps("WINMM_IN_DEVICES", id, lpCaps, size); }
unsigned waveOutGetDevCapsA(unsigned id, void *lpCaps, unsigned size) { return caps("WINMM_OUT_DEVICES", id, lpCaps, size); }
