/*
 * Stand-in for the FTDI D2XX driver (libftd2xx.so), the USB interface and the car behind it.
 * The device itself is not rebuilt: this library exports only the D2XX calls that the program
 * declares (D2XX_Unit_NET) and plays the interface and the control units listed in a vehicle
 * file, whose path is in the environment variable FTD2XX_VEHICLE (sample: stubs/vehicle.txt).
 * Each frame it is sent and each reply goes to the log, FTD2XX_LOG (a file), else stderr.
 *
 * Vehicle file, one entry a line, # starts a comment, bytes in hex:
 *   unit AA SPEED KW1 KW2        a K-line unit: address, speed, keywords
 *   reply BYTES = BYTES          for the unit above: a request and its reply
 *   can ID                       a CAN unit, by identifier
 *   pid TEXT = BYTES             for the CAN unit above: a request line and its reply
 *
 * K-line: the wake-up comes as one break call a bit (FT_SetBreakOn a 0, FT_SetBreakOff a 1):
 * start bit, 8 address bits least significant first, stop bit. A listed unit answers at its own
 * speed only: the report is one 00 per run of 0-bits in the frame, then 55 KW1 KW2. Bytes written
 * after a wake-up that a unit answered are reported as their echo followed by that unit's reply
 * to exactly those bytes, if it has one; after a wake-up that none answered, nothing.
 * CAN: a text line ending in CR; ATSH<ID> selects a unit (OK), any other line asks the selected
 * unit, reported as its reply's bytes without spaces, or NO DATA.
 * A report is CR LF, the bytes (two hex digits separated by single spaces on the K-line), CR LF,
 * then the prompt "> ".
 */
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define MAXLINE 1024

static int baud;
static int bits[10], nbits = -1;  /* -1: no wake-up frame under way */
static char awake[8];             /* address of the unit that answered the last wake-up */
static char can_unit[8];          /* CAN identifier selected */
static char rx[65536];            /* reports waiting to be read */
static int rx_head, rx_tail;
static char line[MAXLINE];        /* CAN text line being received */
static int line_len;

static void logf_(const char *fmt, ...)
{
    const char *path = getenv("FTD2XX_LOG");
    FILE *f = path ? fopen(path, "a") : stderr;
    va_list ap;
    if (!f) return;
    va_start(ap, fmt);
    vfprintf(f, fmt, ap);
    va_end(ap);
    fputc('\n', f);
    if (f != stderr) fclose(f);
}

static void report(const char *text)
{
    char buf[MAXLINE * 3 + 16];
    int n = snprintf(buf, sizeof buf, "\r\n%s\r\n> ", text);
    for (int i = 0; i < n && rx_tail < (int)sizeof rx; i++) rx[rx_tail++] = buf[i];
}

/* Looks the vehicle file up for the reply of unit (kind "unit" or "can") to request req: returns
 * 1 and the reply's text in out. An empty req asks whether the unit is listed at speed. */
static int lookup(const char *kind, const char *unit, int speed, const char *req, char *out, char *kw)
{
    const char *path = getenv("FTD2XX_VEHICLE");
    FILE *f = path ? fopen(path, "r") : NULL;
    char l[MAXLINE], word[16], id[16];
    int in_unit = 0, found = 0;
    if (!f) return 0;
    while (!found && fgets(l, sizeof l, f)) {
        char *hash = strchr(l, '#');
        if (hash) *hash = 0;
        if (sscanf(l, "%15s", word) != 1) continue;
        if (!strcmp(word, "unit") || !strcmp(word, "can")) {
            int s = 0;
            char k1[8] = "", k2[8] = "";
            sscanf(l, "%*s %15s %d %7s %7s", id, &s, k1, k2);
            in_unit = !strcmp(word, kind) && !strcasecmp(id, unit) && (!strcmp(kind, "can") || s == speed);
            if (in_unit && !*req) {
                if (kw) sprintf(kw, "%s %s", k1, k2);
                found = 1;
            }
        } else if (in_unit && *req) {
            char *eq = strchr(l, '=');
            char r[MAXLINE] = "", *p;
            if (!eq) continue;
            *eq = 0;
            /* compare the request with blanks left out */
            for (p = strstr(l, word) + strlen(word); *p; p++)
                if (*p != ' ' && *p != '\t') strncat(r, p, 1);
            if (strcasecmp(r, req)) continue;
            for (p = eq + 1; *p == ' ' || *p == '\t'; p++);
            strcpy(out, p);
            for (p = out + strlen(out); p > out && (p[-1] == '\n' || p[-1] == '\r' || p[-1] == ' '); ) *--p = 0;
            found = 1;
        }
    }
    fclose(f);
    return found;
}

static void wake_up(void)
{
    int addr = 0, runs = 0;
    char adr[8], kw[32], text[64] = "";
    for (int i = 0; i < 8; i++) addr |= bits[1 + i] << i;
    sprintf(adr, "%02X", addr);
    awake[0] = 0;
    if (bits[0] != 0 || bits[9] != 1 || !lookup("unit", adr, baud, "", NULL, kw)) {
        logf_("wake-up %s @%d: no answer", adr, baud);
        return;
    }
    for (int i = 0; i < 10; i++)
        if (bits[i] == 0 && (i == 0 || bits[i - 1] == 1)) runs++;
    for (int i = 0; i < runs; i++) strcat(text, "00 ");
    strcat(text, "55 ");
    strcat(text, kw);
    strcpy(awake, adr);
    logf_("wake-up %s @%d: %s", adr, baud, text);
    report(text);
}

static void bit(int b)
{
    if (nbits < 0 && b == 1) return;  /* the line idles high */
    if (nbits < 0) nbits = 0;
    bits[nbits++] = b;
    if (nbits == 10) {
        nbits = -1;
        wake_up();
    }
}

static void text_line(void)
{
    char reply[MAXLINE] = "", text[MAXLINE] = "";
    line[line_len] = 0;
    line_len = 0;
    logf_("sent: %s", line);
    if (!strncasecmp(line, "ATSH", 4)) {
        snprintf(can_unit, sizeof can_unit, "%s", line + 4);
        strcpy(text, "OK");
    } else if (*can_unit && lookup("can", can_unit, 0, line, reply, NULL)) {
        for (char *p = reply; *p; p++)
            if (*p != ' ') strncat(text, p, 1);
    } else {
        strcpy(text, "NO DATA");
    }
    logf_("reply: %s", text);
    report(text);
}

static void kline_bytes(const unsigned char *b, unsigned n)
{
    char req[MAXLINE] = "", echo[MAXLINE] = "", reply[MAXLINE] = "";
    for (unsigned i = 0; i < n && i < MAXLINE / 3 - 1; i++) {
        sprintf(req + strlen(req), "%02X", b[i]);
        sprintf(echo + strlen(echo), i ? " %02X" : "%02X", b[i]);
    }
    logf_("sent: %s", echo);
    if (!*awake) return;  /* no unit answered the last wake-up: the line stays silent */
    if (lookup("unit", awake, baud, req, reply, NULL)) {
        logf_("reply: %s", reply);
        strcat(echo, " ");
        strcat(echo, reply);
    }
    report(echo);
}

int FT_Open(int device, void **handle)
{
    (void)device;
    *handle = (void *)1;
    return 0;
}

int FT_SetBaudRate(void *h, unsigned speed)
{
    (void)h;
    baud = (int)speed;
    return 0;
}

int FT_SetBreakOn(void *h) { (void)h; bit(0); return 0; }
int FT_SetBreakOff(void *h) { (void)h; bit(1); return 0; }

int FT_Purge(void *h, unsigned mask)
{
    (void)h;
    if (mask & 1) rx_head = rx_tail = 0;
    if (mask & 2) line_len = 0;
    return 0;
}

int FT_GetQueueStatus(void *h, unsigned *waiting)
{
    (void)h;
    *waiting = (unsigned)(rx_tail - rx_head);
    return 0;
}

int FT_Read(void *h, unsigned char *buf, unsigned n, unsigned *got)
{
    unsigned i = 0;
    (void)h;
    while (i < n && rx_head < rx_tail) buf[i++] = (unsigned char)rx[rx_head++];
    if (rx_head == rx_tail) rx_head = rx_tail = 0;
    *got = i;
    return 0;
}

int FT_Write(void *h, const unsigned char *buf, unsigned n, unsigned *written)
{
    int text = n > 0 && buf[n - 1] == '\r';
    (void)h;
    for (unsigned i = 0; text && i < n - 1; i++)
        if (buf[i] < 0x20 || buf[i] > 0x7E) text = 0;
    if (text || line_len) {
        for (unsigned i = 0; i < n; i++) {
            if (buf[i] == '\r') text_line();
            else if (line_len < MAXLINE - 1) line[line_len++] = (char)buf[i];
        }
    } else {
        kline_bytes(buf, n);
    }
    *written = n;
    return 0;
}
