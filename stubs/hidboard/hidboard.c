/* Stand-in for the scanner's USB HID controller board (a device), for runs without hardware.
 * It exports the Win32 calls PIC_USB.vb makes (SetupDi*, RegisterDeviceNotification, CreateFile,
 * WriteFile, ReadFile) plus SetThreadExecutionState, and answers each 65-byte report the way the
 * board does: RAM poll, HEF1/HEF2 NVM writes, I2C pot writes, register writes and the bootloader.
 * Build: gcc -O2 -shared -fPIC -o libhidboard.so stubs/hidboard/hidboard.c
 * HIDBOARD_ABSENT=1 (read at every call): no board. HIDBOARD_LOG=path (read at the first request):
 * each request ("> ") and reply ("< ") is appended there as a line of hex bytes.
 * Success is errno 0 (Mono's GetLastWin32Error), so every export sets errno last. */
#include <errno.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

typedef int BOOL;
typedef struct { uint32_t d1; uint16_t d2, d3; uint8_t d4[8]; } GUID;
typedef struct { uint32_t cbSize; GUID guid; uint32_t flags; uintptr_t reserved; } IFACE_DATA;
typedef struct { uint32_t cbSize; GUID guid; uint32_t devInst; uintptr_t reserved; } DEVINFO_DATA;

static const GUID hid_guid = { 0x4D1E55B2, 0xF16F, 0x11CF, { 0x88, 0xCB, 0x00, 0x11, 0x11, 0x00, 0x00, 0x30 } };
static const char hw_id[] = "HID\\VID_04D8&PID_F225&REV_0100\0HID\\VID_04D8&PID_F225\0";
static const char dev_path[] = "\\\\?\\hid#vid_04d8&pid_f225#7&2f1a3c&0&0000#{4d1e55b2-f16f-11cf-88cb-001111000030}";
#define DEVSET ((void *)0x5E7)
#define HWRITE ((void *)0x4842)
#define HREAD ((void *)0x4843)
#define INVALID ((void *)(intptr_t)-1)

/* board state: NVM (HEF), live pot wipers, registers, flash image, last reply */
static uint16_t sg_cal[6] = { 1000, 1600, 2600, 1000, 1600, 2600 };
static uint8_t trim[2] = { 0x10, 0x10 };            /* supply, take-up */
static uint8_t pot_cal[4] = { 128, 128, 128, 128 }; /* red, green, blue, blue+ */
static uint16_t dac6_cal = 800;
static uint8_t pot[3] = { 128, 128, 128 };          /* live wipers red, green, blue */
static uint8_t ram[0x10000];
static uint8_t flash[0x10000];
static int boot_state, powered, reply_ready;
static uint8_t reply[65];
static FILE *logfile;
static uint32_t exec_state = 0x80000000u;

static int absent(void)
{
    const char *s = getenv("HIDBOARD_ABSENT");
    return s && *s && strcmp(s, "0") != 0;
}

static BOOL fail(int err) { errno = err; return 0; }
static BOOL ok(void) { errno = 0; return 1; }

static void put16(uint8_t *p, unsigned v) { p[0] = v & 0xFF; p[1] = (v >> 8) & 0xFF; }

static void log_line(char dir, const uint8_t *b)
{
    int i;
    if (!logfile) return;
    fputc(dir, logfile);
    for (i = 0; i < 65; i++) fprintf(logfile, " %02X", b[i]);
    fputc('\n', logfile);
    fflush(logfile);
}

/* Gauge word: 16 x counts; the default calibration reads 1000 counts + 200 per newton. With the
 * capstan engaged each reel pulls 10 counts per DAC step above 126 (a 4-step change stays inside the
 * program's 2% band, so its tension loops settle). In free wind the film bypasses the take-up
 * gauge and the supply gauge sees 2 counts per step of drive difference between the reels. */
static unsigned gauge(int c)
{
    c = c < 1000 ? 1000 : c > 4095 ? 4095 : c;
    return c * 16;
}

static void signature(uint8_t *r)
{
    r[0] = 0x07; r[1] = 0x0F; r[2] = 'B'; r[3] = 'L';
    put16(r + 4, 0x0002);  /* revision */
    put16(r + 6, 0x3024);  /* device id */
    put16(r + 8, 0x3FE4);  /* config 1 */
    put16(r + 10, 0x1EFF); /* config 2 */
    put16(r + 12, 0x0103); /* bootloader version */
}

static void ram_poll(const uint8_t *p, uint8_t *r)
{
    int sup = p[6] | p[7] << 8, tak = p[8] | p[9] << 8, fl = p[23];
    int cs, ct;
    if (p[12] & 0x80) {
        cs = 1000 + 10 * (sup - 126);
        ct = 1000 + 10 * (tak - 126);
    } else {
        cs = 1000 + 2 * abs(sup - tak);
        ct = 1000;
        if (cs > 2800) cs = 2800;
    }
    r[1] = 40;
    put16(r + 4, fl & 0x80 ? 900 : 0);
    put16(r + 6, gauge(cs));
    put16(r + 8, gauge(ct));
    put16(r + 10, 210);
    if (fl & 0x10) { /* LED sense: falls as the pot value rises, 0 while that LED is off */
        put16(r + 12, fl & 4 ? 0 : (255 - pot[2]) * 5);
        put16(r + 14, fl & 2 ? 0 : (255 - pot[1]) * 5);
        put16(r + 16, fl & 1 ? 0 : (255 - pot[0]) * 5);
    }
    for (int i = 0; i < 6; i++) put16(r + 18 + 2 * i, sg_cal[i]);
    r[30] = trim[0]; r[31] = trim[1];
    memcpy(r + 32, pot_cal, 4);
    put16(r + 36, dac6_cal);
    put16(r + 38, ram[0x59C] | ram[0x59D] << 8);
}

static void pot_write(uint8_t slave, uint8_t reg, uint8_t v)
{
    if (slave != 0x5E) return;
    switch (reg) {
    case 0x60: pot[0] = v; break;
    case 0x00: pot[1] = v; break;
    case 0x10: pot[2] = v; break;
    case 0x80: pot_cal[0] = v; break;
    case 0x20: pot_cal[1] = v; break;
    case 0x30: pot_cal[2] = v; break;
    }
}

static void power_up(void) /* erased flash, laser level loaded from NVM */
{
    if (powered) return;
    memset(flash, 0xFF, sizeof flash);
    ram[0x59C] = dac6_cal & 0xFF; ram[0x59D] = dac6_cal >> 8;
    powered = 1;
}

/* p = packet (cmd, length code, addrL, addrH, data..., checksum); builds the reply report */
static void handle(const uint8_t *p)
{
    static const uint8_t boot_key[6] = { 0x55, 0xFF, 0x00, 0xFF, 0x00, 0xAA };
    uint8_t *r = reply + 2;
    int n = p[1], addr = p[2] | p[3] << 8, sum = 0, i;

    power_up();
    memset(reply, 0, sizeof reply);
    if (n + 5 > 63) return;
    for (i = 0; i < n + 5; i++) sum += p[i];
    if (sum & 0xFF) return; /* bad checksum: no 0x82, not acknowledged */
    reply[1] = 0x82;
    r[0] = p[0]; r[1] = 4; r[2] = p[2]; r[3] = p[3];

    if (boot_state) {
        if (p[0] == 0x05 || p[0] == 0x07) signature(r);
        else if (p[0] == 0x0F) boot_state = 0;
        else if (p[0] == 0x01) /* flash write: data bytes at the packet address */
            for (i = 0; i < n; i++) flash[(addr + i) & 0xFFFF] = p[4 + i];
        return;
    }
    switch (p[0]) {
    case 0x05: ram_poll(p, r); break;
    case 0x0A: /* HEF1: six gauge words, supply and take-up trim */
        for (i = 0; i < 6; i++) sg_cal[i] = p[4 + 2 * i] | p[5 + 2 * i] << 8;
        trim[0] = p[16]; trim[1] = p[17];
        break;
    case 0x0B: /* HEF2: red, green, blue, blue+ pots and DAC6 */
        memcpy(pot_cal, p + 4, 4);
        dac6_cal = p[8] | p[9] << 8;
        break;
    case 0x08: pot_write(p[2], p[3], p[4]); break;
    case 0x01:
        for (i = 0; i < n; i++) ram[(addr + i) & 0xFFFF] = p[4 + i];
        break;
    case 0x07:
        if (n == 6 && memcmp(p + 4, boot_key, 6) == 0) {
            boot_state = 1;
            signature(r);
        }
        break;
    }
}

/* ---- setupapi ---- */
void *SetupDiGetClassDevs(const GUID *g, const void *en, void *hwnd, uint32_t flags)
{
    errno = 0;
    return DEVSET;
}

BOOL SetupDiEnumDeviceInterfaces(void *set, void *info, const GUID *g, uint32_t index, IFACE_DATA *d)
{
    if (absent() || index != 0 || !g || memcmp(g, &hid_guid, sizeof hid_guid) != 0) return fail(259);
    d->guid = hid_guid;
    d->flags = 1;
    return ok();
}

BOOL SetupDiEnumDeviceInfo(void *set, uint32_t index, DEVINFO_DATA *d)
{
    if (absent() || index != 0) return fail(259);
    d->devInst = 1;
    return ok();
}

BOOL SetupDiDestroyDeviceInfoList(void *set) { return ok(); }

/* UTF-16 copy of an ASCII string of len bytes (NULs included) */
static void utf16(uint8_t *dst, const char *s, size_t len)
{
    for (size_t i = 0; i < len; i++) { dst[2 * i] = (uint8_t)s[i]; dst[2 * i + 1] = 0; }
}

BOOL SetupDiGetDeviceRegistryProperty(void *set, DEVINFO_DATA *d, uint32_t prop, uint32_t *type,
                                      uint8_t *buf, uint32_t size, uint32_t *required)
{
    uint32_t need = 2 * sizeof hw_id; /* REG_MULTI_SZ: the final NUL ends the list */
    if (prop != 1) return fail(13);
    if (type) *type = 7;
    if (required) *required = need;
    if (!buf || size < need) return fail(122);
    utf16(buf, hw_id, sizeof hw_id);
    return ok();
}

BOOL SetupDiGetDeviceInterfaceDetail(void *set, IFACE_DATA *d, uint8_t *detail, uint32_t size,
                                     uint32_t *required, void *info)
{
    uint32_t need = 4 + 2 * sizeof dev_path;
    if (need < 524) need = 524; /* the caller writes a 260-byte struct into the buffer first */
    if (required) *required = need;
    if (!detail || size < need) return fail(122);
    /* cbSize must be the structure's size in this process: 8 for 64-bit, 6 for 32-bit */
    if (*(uint32_t *)detail != (sizeof(void *) == 8 ? 8 : 6)) return fail(1784);
    utf16(detail + 4, dev_path, sizeof dev_path);
    return ok();
}

/* ---- user32 / kernel32 ---- */
void *RegisterDeviceNotification(void *hwnd, void *filter, uint32_t flags)
{
    errno = 0;
    return (void *)0x4E07;
}

void *CreateFile(const uint16_t *name, uint32_t access, uint32_t share, void *sa, uint32_t disp,
                 uint32_t attr, void *tmpl)
{
    size_t i;
    if (absent() || !name) { errno = 2; return INVALID; }
    for (i = 0; i < sizeof dev_path; i++)
        if (name[i] != (uint8_t)dev_path[i]) { errno = 2; return INVALID; }
    errno = 0;
    return access & 0x40000000u ? HWRITE : HREAD;
}

BOOL WriteFile(void *h, const uint8_t *buf, uint32_t n, uint32_t *written, void *ovl)
{
    if (h != HWRITE) return fail(6);
    if (absent()) return fail(1167);
    if (!logfile) {
        const char *path = getenv("HIDBOARD_LOG");
        if (path && *path) logfile = fopen(path, "a");
    }
    if (n >= 65) {
        log_line('>', buf);
        handle(buf + 2);
        reply_ready = 1;
    }
    if (written) *written = n;
    return ok();
}

BOOL ReadFile(void *h, uint8_t *buf, int32_t n, int32_t *read, void *ovl)
{
    if (h != HREAD) return fail(6);
    if (absent()) return fail(1167);
    if (!reply_ready) return fail(997);
    if (n > 65) n = 65;
    memcpy(buf, reply, n);
    reply_ready = 0;
    log_line('<', reply);
    if (read) *read = n;
    return ok();
}

uint32_t SetThreadExecutionState(uint32_t flags)
{
    uint32_t prev = exec_state;
    exec_state = flags;
    errno = 0;
    return prev;
}

/* Mono tries the W name first for CharSet.Unicode imports. */
#define W(ret, name, args) ret name##W args __attribute__((alias(#name)))
W(void *, SetupDiGetClassDevs, (const GUID *, const void *, void *, uint32_t));
W(BOOL, SetupDiGetDeviceRegistryProperty, (void *, DEVINFO_DATA *, uint32_t, uint32_t *, uint8_t *, uint32_t, uint32_t *));
W(BOOL, SetupDiGetDeviceInterfaceDetail, (void *, IFACE_DATA *, uint8_t *, uint32_t, uint32_t *, void *));
W(void *, RegisterDeviceNotification, (void *, void *, uint32_t));
W(void *, CreateFile, (const uint16_t *, uint32_t, uint32_t, void *, uint32_t, uint32_t, void *));
