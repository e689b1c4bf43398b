/*
 * Stand-in for Windows' winmm.dll MIDI layer and the MIDI interface behind it (no real device here).
 * Built as libwinmm.so beside the exe, Mono loads it for "winmm.dll". It exports only the functions
 * that src/MidiModule.vb declares, with winmm's signatures and error codes.
 * Settings: MIDI_STUB_PORTS names the ports, separated by ';' (each is one input and one output
 * device; unset, there are none). Every long message sent to an open output is appended, as raw
 * bytes, to the file that MIDI_STUB_OUT names.
 */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MMSYSERR_NOERROR 0
#define MMSYSERR_BADDEVICEID 2
#define MMSYSERR_ALLOCATED 4
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_INVALPARAM 11
#define MIDIERR_UNPREPARED 64
#define MHDR_DONE 1
#define MHDR_PREPARED 2
#define MAXPNAMELEN 32
#define MAX_PORTS 64

typedef uint16_t WORD;
typedef uint32_t DWORD, UINT, MMRESULT;

typedef struct {
    WORD wMid, wPid;
    DWORD vDriverVersion;
    char szPname[MAXPNAMELEN];
    WORD wTechnology, wVoices, wNotes, wChannelMask;
    DWORD dwSupport;
} MIDIOUTCAPSA;

typedef struct {
    WORD wMid, wPid;
    DWORD vDriverVersion;
    char szPname[MAXPNAMELEN];
    DWORD dwSupport;
} MIDIINCAPSA;

typedef struct midihdr {
    char *lpData;
    DWORD dwBufferLength, dwBytesRecorded;
    uintptr_t dwUser;
    DWORD dwFlags;
    struct midihdr *lpNext;
    uintptr_t reserved;
    DWORD dwOffset;
    uintptr_t dwReserved[8];
} MIDIHDR;

/* An output handle is its device number + 1. */
static int out_open[MAX_PORTS];

/* Copies the name of port id into name (when given); returns 0 when there is no such port. */
static int port_name(uintptr_t id, char *name)
{
    const char *p = getenv("MIDI_STUB_PORTS");
    uintptr_t n = 0;
    while (p && *p && n < MAX_PORTS) {
        size_t len = strcspn(p, ";");
        if (len > 0 && n++ == id) {
            if (name) {
                size_t copy = len < MAXPNAMELEN - 1 ? len : MAXPNAMELEN - 1;
                memcpy(name, p, copy);
                name[copy] = '\0';
            }
            return 1;
        }
        p += len + (p[len] == ';');
    }
    return 0;
}

static UINT port_count(void)
{
    UINT n = 0;
    while (port_name(n, NULL))
        n++;
    return n;
}

static int out_device(void *hmo)
{
    uintptr_t id = (uintptr_t)hmo - 1;
    return id < MAX_PORTS && out_open[id] ? (int)id : -1;
}

UINT midiInGetNumDevs(void) { return port_count(); }
UINT midiOutGetNumDevs(void) { return port_count(); }

MMRESULT midiInGetDevCapsA(uintptr_t id, MIDIINCAPSA *caps, UINT size)
{
    MIDIINCAPSA c = {0};
    if (!port_name(id, c.szPname))
        return MMSYSERR_BADDEVICEID;
    if (!caps)
        return MMSYSERR_INVALPARAM;
    memcpy(caps, &c, size < sizeof c ? size : sizeof c);
    return MMSYSERR_NOERROR;
}

MMRESULT midiOutGetDevCapsA(uintptr_t id, MIDIOUTCAPSA *caps, UINT size)
{
    MIDIOUTCAPSA c = {0};
    if (!port_name(id, c.szPname))
        return MMSYSERR_BADDEVICEID;
    if (!caps)
        return MMSYSERR_INVALPARAM;
    c.wTechnology = 1; /* MOD_MIDIPORT */
    c.wChannelMask = 0xFFFF;
    memcpy(caps, &c, size < sizeof c ? size : sizeof c);
    return MMSYSERR_NOERROR;
}

MMRESULT midiOutOpen(void **phmo, UINT id, uintptr_t callback, uintptr_t instance, DWORD flags)
{
    if (!port_name(id, NULL))
        return MMSYSERR_BADDEVICEID;
    if (!phmo)
        return MMSYSERR_INVALPARAM;
    if (out_open[id])
        return MMSYSERR_ALLOCATED;
    out_open[id] = 1;
    *phmo = (void *)(uintptr_t)(id + 1);
    return MMSYSERR_NOERROR;
}

MMRESULT midiOutClose(void *hmo)
{
    int id = out_device(hmo);
    if (id < 0)
        return MMSYSERR_INVALHANDLE;
    out_open[id] = 0;
    return MMSYSERR_NOERROR;
}

static MMRESULT check_header(void *hmo, MIDIHDR *hdr, UINT size)
{
    if (out_device(hmo) < 0)
        return MMSYSERR_INVALHANDLE;
    return hdr && size >= sizeof *hdr ? MMSYSERR_NOERROR : MMSYSERR_INVALPARAM;
}

MMRESULT midiOutPrepareHeader(void *hmo, MIDIHDR *hdr, UINT size)
{
    MMRESULT r = check_header(hmo, hdr, size);
    if (r == MMSYSERR_NOERROR)
        hdr->dwFlags = (hdr->dwFlags | MHDR_PREPARED) & ~MHDR_DONE;
    return r;
}

MMRESULT midiOutUnprepareHeader(void *hmo, MIDIHDR *hdr, UINT size)
{
    MMRESULT r = check_header(hmo, hdr, size);
    if (r == MMSYSERR_NOERROR)
        hdr->dwFlags &= ~MHDR_PREPARED;
    return r;
}

/* Sends at once: the message is written out before this returns and the header is marked done. */
MMRESULT midiOutLongMsg(void *hmo, MIDIHDR *hdr, UINT size)
{
    MMRESULT r = check_header(hmo, hdr, size);
    if (r != MMSYSERR_NOERROR)
        return r;
    if (!(hdr->dwFlags & MHDR_PREPARED))
        return MIDIERR_UNPREPARED;
    const char *path = getenv("MIDI_STUB_OUT");
    FILE *f = path && *path ? fopen(path, "ab") : NULL;
    if (f) {
        fwrite(hdr->lpData, 1, hdr->dwBufferLength, f);
        fclose(f);
    }
    hdr->dwFlags |= MHDR_DONE;
    return MMSYSERR_NOERROR;
}
