/*
 * STAND-IN for FTDI's D2XX driver (FTD2XX.DLL) and the temperature controller boards behind it.
 * Neither the driver nor a board can be had here. GARLENOR-Net's FTDI.vb declares the driver's
 * entry points; src/App.config maps them to this library under Mono. It holds only the entry
 * points the program calls, and simulates the boards listed in the file named by the
 * environment variable FTD2XX_BOARDS, one board a line: the board's identify reply, then
 * optionally a space and six 0/1 characters, the states read by I(0) to I(5). The file is read
 * again at each FT_CreateDeviceInfoList, so deleting a line unplugs that board and putting it
 * back plugs it in. No file, no boards.
 * Text commands end with CR and are answered with a line and CR: ?(0) identify, V(0) version,
 * D(n)/U(n) switch output n on/off (echoed), I(n) the state of input n. Anything else, such as
 * an upgrade key, is read and not answered: no key is ever accepted.
 * Binary frames are Modbus RTU (address = meter 1..n, CRC-16 0xA001): function 3 reads and 6
 * writes one register, 1 reads and 5 writes one coil.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_DEVICE_NOT_FOUND 2
#define FT_DEVICE_NOT_OPENED 3
#define FT_IO_ERROR 4
#define MAX_BOARDS 16
#define MAX_METERS 9
#define MAX_HANDLES 4096
#define NREG 1024

typedef struct {
    char ident[128];        /* the identify reply, ProMode's trailing "a" left off */
    char serial[32];
    char inputs[7];
    int present;
    int meters;
    int listed;             /* seen in the latest read of the board file */
    int initialised;
    short reg[MAX_METERS + 1][NREG];
    unsigned char coil[MAX_METERS + 1][256];
    double temp[MAX_METERS + 1];
    unsigned char out[512];
    int outlen;
} Board;

static Board boards[MAX_BOARDS];
static int nboards;
static int handles[MAX_HANDLES];    /* handle -> board index + 1, 0 when closed or unplugged */
static int order[MAX_BOARDS];       /* device index -> board index */
static int ndevices;

static unsigned short crc16(const unsigned char *p, int n)
{
    unsigned short crc = 0xFFFF;
    for (int i = 0; i < n; i++) {
        crc ^= p[i];
        for (int j = 0; j < 8; j++)
            crc = (crc & 1) ? (crc >> 1) ^ 0xA001 : crc >> 1;
    }
    return crc;
}

static void init_board(Board *b)
{
    const char *sensors = "BEJKLNRST", *s = strchr(b->ident, '-'), *hit;
    int sensor = (s && (hit = strchr(sensors, s[1])) && s[2] == '-') ? (int)(hit - sensors) + 1 : 9;
    for (int m = 1; m <= MAX_METERS; m++) {
        short *r = b->reg[m];
        memset(r, 0, sizeof b->reg[m]);
        memset(b->coil[m], 0, sizeof b->coil[m]);
        b->temp[m] = 220;           /* room temperature, tenths of a degree C */
        r[0x7F] = 250;              /* setpoint 25.0 */
        r[0x85] = 100;              /* band 10.0 */
        r[0x87] = 20;               /* band 2 */
        r[0x94] = 4000;             /* maximum setpoint 400.0 */
        r[0x96] = 0;                /* minimum setpoint */
        r[120] = 1000;              /* full-scale power */
        r[0x18A] = 3;               /* DAC 1.5 */
        r[0x18B] = 50;              /* integral time 5.0 */
        r[0x18C] = 20;              /* derivative time */
        r[0x18D] = 20;              /* cycle time 2.0 */
        r[0x18E] = 20;              /* cycle time 2 */
        r[0x190] = 100;             /* power limit 1 */
        r[0x191] = 100;             /* power limit 2 */
        r[0x198] = (short)sensor;
        r[0x199] = 1;               /* units C */
        r[0x19A] = 5;               /* derivative sensitivity 0.5 */
        r[0x19B] = 4;               /* display averaging */
        r[0x19D] = 1;               /* setpoint 1 device SSD */
        b->coil[m][0x2A] = 1;       /* display resolution 0.1 */
    }
    b->initialised = 1;
}

static void load_boards(void)
{
    const char *path = getenv("FTD2XX_BOARDS");
    FILE *f = path ? fopen(path, "r") : NULL;
    char line[256];
    for (int i = 0; i < nboards; i++) boards[i].listed = 0;
    while (f && fgets(line, sizeof line, f)) {
        char ident[128] = "", inputs[16] = "000000";
        if (sscanf(line, "%127s %15s", ident, inputs) < 1 || !strchr(ident, ':')) continue;
        size_t len = strlen(ident);
        if (ident[len - 1] == 'a') ident[len - 1] = 0;
        char serial[32];
        snprintf(serial, sizeof serial, "%.*s", (int)(strchr(ident, ':') - ident), ident);
        int i;
        for (i = 0; i < nboards && strcmp(boards[i].serial, serial); i++) {}
        if (i == nboards) {
            if (nboards == MAX_BOARDS) continue;
            nboards++;
        }
        Board *b = &boards[i];
        strcpy(b->serial, serial);
        strcpy(b->ident, ident);
        snprintf(b->inputs, sizeof b->inputs, "%-6.6s", inputs);
        /* the meter count is the character after the third dash, as the program reads it */
        const char *p = ident;
        for (int d = 0; d < 3 && p; d++) { p = strchr(p, '-'); if (p) p++; }
        b->meters = (p && *p >= '1' && *p <= '9') ? *p - '0' : 1;
        b->listed = 1;
        if (!b->initialised) init_board(b);
    }
    if (f) fclose(f);
    ndevices = 0;
    for (int i = 0; i < nboards; i++) {
        if (boards[i].present && !boards[i].listed) {
            for (int h = 0; h < MAX_HANDLES; h++)
                if (handles[h] == i + 1) handles[h] = 0;   /* unplugged: its handles die */
            boards[i].outlen = 0;
        }
        boards[i].present = boards[i].listed;
        if (boards[i].present) order[ndevices++] = i;
    }
}

static Board *board_of(int handle)
{
    if (handle <= 0 || handle >= MAX_HANDLES || !handles[handle]) return NULL;
    return &boards[handles[handle] - 1];
}

static void reply(Board *b, const void *data, int n)
{
    if (b->outlen + n > (int)sizeof b->out) n = (int)sizeof b->out - b->outlen;
    memcpy(b->out + b->outlen, data, n);
    b->outlen += n;
}

static void reply_line(Board *b, const char *text)
{
    reply(b, text, (int)strlen(text));
    reply(b, "\r", 1);
}

static void text_command(Board *b, const char *cmd)
{
    int n;
    char buf[160];
    if (!strcmp(cmd, "?(0)")) {
        reply_line(b, b->ident);
    } else if (!strcmp(cmd, "V(0)")) {
        reply_line(b, "V1.00");
    } else if ((cmd[0] == 'D' || cmd[0] == 'U') && sscanf(cmd + 1, "(%d)", &n) == 1) {
        reply_line(b, cmd);
    } else if (cmd[0] == 'I' && sscanf(cmd + 1, "(%d)", &n) == 1 && n >= 0 && n < 6) {
        snprintf(buf, sizeof buf, "%c", b->inputs[n] == '1' ? '1' : '0');
        reply_line(b, buf);
    }
}

/* Temperature moves toward the setpoint by a tenth of the gap at each read; power follows the
 * gap, capped by power limit 1. */
static short read_register(Board *b, int m, int r)
{
    short *reg = b->reg[m];
    if (r == 0x1C || r == 0x62) {
        double gap = reg[0x7F] - b->temp[m];
        if (r == 0x1C) {
            b->temp[m] += gap / 10.0;
            if (gap > 0 && gap < 1) b->temp[m] = reg[0x7F];
            if (gap < 0 && gap > -1) b->temp[m] = reg[0x7F];
            return (short)(b->temp[m] + (b->temp[m] < 0 ? -0.5 : 0.5));
        }
        double power = gap * 20;
        if (power < 0) power = 0;
        if (power > reg[0x190] * 10.0) power = reg[0x190] * 10.0;
        return (short)power;
    }
    return r < NREG ? reg[r] : 0;
}

static void frame(Board *b, const unsigned char *f, int n)
{
    unsigned char out[8];
    int m = f[0], r = (f[2] << 8) | f[3];
    if (n < 8 || m < 1 || m > b->meters || crc16(f, 6) != (f[6] | (f[7] << 8))) return;
    if (f[1] == 3) {
        short v = read_register(b, m, r);
        out[0] = (unsigned char)m; out[1] = 3; out[2] = 2;
        out[3] = (unsigned char)((unsigned short)v >> 8); out[4] = (unsigned char)v;
        unsigned short c = crc16(out, 5);
        out[5] = c & 0xFF; out[6] = c >> 8;
        reply(b, out, 7);
    } else if (f[1] == 6) {
        if (r < NREG) b->reg[m][r] = (short)((f[4] << 8) | f[5]);
        reply(b, f, 8);
    } else if (f[1] == 1) {
        out[0] = (unsigned char)m; out[1] = 1; out[2] = 1; out[3] = b->coil[m][f[3]] ? 1 : 0;
        unsigned short c = crc16(out, 4);
        out[4] = c & 0xFF; out[5] = c >> 8;
        reply(b, out, 6);
    } else if (f[1] == 5) {
        b->coil[m][f[3]] = f[4] ? 1 : 0;
        reply(b, f, 8);
    }
}

int FT_CreateDeviceInfoList(int *numDevs)
{
    load_boards();
    *numDevs = ndevices;
    return FT_OK;
}

int FT_GetDeviceInfoDetail(int index, int *flags, int *type, int *id, int *locId,
                           char *serial, char *description, int *handle)
{
    (void)handle;   /* left as it is */
    if (index < 0 || index >= ndevices) return FT_DEVICE_NOT_FOUND;
    Board *b = &boards[order[index]];
    *flags = 0;
    *type = 5;      /* FT232R */
    *id = 0x0403A988;
    *locId = index + 1;
    strcpy(serial, b->serial);
    strcpy(description, "USB Interface");
    return FT_OK;
}

int FT_Open(int index, int *handle)
{
    static int next = 1;    /* a handle is never given twice, so a dead one stays dead */
    if (index < 0 || index >= ndevices) return FT_DEVICE_NOT_FOUND;
    for (int h = 1; h < next; h++)     /* as the driver, a device is open once at a time */
        if (handles[h] == order[index] + 1) return FT_DEVICE_NOT_OPENED;
    if (next >= MAX_HANDLES) return FT_IO_ERROR;
    handles[next] = order[index] + 1;
    *handle = next++;
    return FT_OK;
}

int FT_Close(int handle)
{
    if (!board_of(handle)) return FT_INVALID_HANDLE;
    handles[handle] = 0;
    return FT_OK;
}

int FT_SetDataCharacteristics(int handle, unsigned char bits, unsigned char stop, unsigned char parity)
{
    (void)bits; (void)stop; (void)parity;
    return board_of(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_SetFlowControl(int handle, int flow, unsigned char xon, unsigned char xoff)
{
    (void)flow; (void)xon; (void)xoff;
    return board_of(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_SetBaudRate(int handle, int baud)
{
    (void)baud;
    return board_of(handle) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_Purge(int handle, int mask)
{
    Board *b = board_of(handle);
    if (!b) return FT_INVALID_HANDLE;
    if (mask & 1) b->outlen = 0;
    return FT_OK;
}

int FT_Write(int handle, const unsigned char *data, int length, int *written)
{
    Board *b = board_of(handle);
    *written = 0;
    if (!b) return FT_IO_ERROR;
    if (length > 0 && data[0] >= 1 && data[0] <= MAX_METERS) {
        frame(b, data, length);
    } else {
        char cmd[160];
        int start = 0;
        for (int i = 0; i < length; i++) {
            if (data[i] == '\r' || data[i] == '\n') {
                int n = i - start < (int)sizeof cmd - 1 ? i - start : (int)sizeof cmd - 1;
                memcpy(cmd, data + start, n);
                cmd[n] = 0;
                if (n > 0) text_command(b, cmd);
                start = i + 1;
            }
        }
    }
    *written = length;
    return FT_OK;
}

int FT_GetQueueStatus(int handle, int *rxBytes)
{
    Board *b = board_of(handle);
    *rxBytes = b ? b->outlen : 0;
    return b ? FT_OK : FT_IO_ERROR;
}

int FT_Read(int handle, unsigned char *buffer, int length, int *returned)
{
    Board *b = board_of(handle);
    *returned = 0;
    if (!b) return FT_IO_ERROR;
    int n = length < b->outlen ? length : b->outlen;
    memcpy(buffer, b->out, n);
    memmove(b->out, b->out + n, b->outlen - n);
    b->outlen -= n;
    *returned = n;
    return FT_OK;
}
