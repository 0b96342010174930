/*
 * Stand-in for Windows' winmm.dll, built as libwinmm.so beside VelteRex.exe on Linux, where
 * Mono loads it for "winmm.dll". It is not the real media and joystick library: it plays no
 * sound and draws no picture.
 *
 * mciSendStringA keeps a table of open aliases and answers the MCI string commands that clsMCI
 * and clsMUS send. A file's length and picture size come from its own header (RIFF AVI or RIFF
 * WAVE); the position of a playing alias follows the clock.
 *
 * joyGetNumDevs, joyGetPos and joyGetDevCaps report no pad, unless the environment variable
 * WINMM_PAD names a text file "x y buttons" (axes 0 to 65535, buttons as a bit mask), read at
 * every joyGetPos call.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <stdint.h>
#include <time.h>

#define MCIERR_UNRECOGNIZED_KEYWORD 259
#define MCIERR_UNRECOGNIZED_COMMAND 261
#define MCIERR_INVALID_DEVICE_NAME 263
#define MCIERR_FILE_NOT_FOUND 275
#define MCIERR_MISSING_PARAMETER 273
#define MCIERR_DUPLICATE_ALIAS 289
#define MCIERR_INVALID_FILE 296
#define JOYERR_PARMS 165
#define JOYERR_UNPLUGGED 167

enum { STOPPED, PLAYING, PAUSED };

typedef struct {
    char alias[64];
    int used;
    long length, width, height;
    int mode;
    double from, to, start;   /* position at start of play, end of play, clock at start */
} DEVICE;

static DEVICE devices[32];

static double now_ms(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec * 1000.0 + ts.tv_nsec / 1e6;
}

static double position(DEVICE *d)
{
    if (d->mode == PLAYING) {
        double p = d->from + (now_ms() - d->start);
        if (p >= d->to) {
            d->mode = STOPPED;
            d->from = d->to;
        } else {
            return p;
        }
    }
    return d->from;
}

static uint32_t le32(const unsigned char *p) { return p[0] | p[1] << 8 | p[2] << 16 | (uint32_t)p[3] << 24; }

/* Reads length and picture size from a RIFF AVI or WAVE file; 0 on success. */
static int read_header(const char *file, DEVICE *d)
{
    unsigned char buf[65536];
    FILE *f = fopen(file, "rb");
    size_t n, i;
    uint32_t bytes_per_sec = 0, data = 0;

    if (!f) return MCIERR_FILE_NOT_FOUND;
    n = fread(buf, 1, sizeof buf, f);
    fclose(f);
    if (n < 12 || memcmp(buf, "RIFF", 4) != 0) return MCIERR_INVALID_FILE;

    if (memcmp(buf + 8, "AVI ", 4) == 0) {
        for (i = 12; i + 48 <= n; i++) {
            if (memcmp(buf + i, "avih", 4) == 0) {
                const unsigned char *h = buf + i + 8;
                d->length = (long)((double)le32(h) * le32(h + 16) / 1000.0 + 0.5);
                d->width = le32(h + 32);
                d->height = le32(h + 36);
                return 0;
            }
        }
        return MCIERR_INVALID_FILE;
    }
    if (memcmp(buf + 8, "WAVE", 4) == 0) {
        for (i = 12; i + 8 <= n; i += 8 + ((le32(buf + i + 4) + 1) & ~1u)) {
            if (memcmp(buf + i, "fmt ", 4) == 0 && i + 16 <= n) bytes_per_sec = le32(buf + i + 16);
            if (memcmp(buf + i, "data", 4) == 0) {
                data = le32(buf + i + 4);
                break;
            }
        }
        if (bytes_per_sec == 0) return MCIERR_INVALID_FILE;
        d->length = (long)((double)data * 1000.0 / bytes_per_sec + 0.5);
        d->width = d->height = 0;
        return 0;
    }
    return MCIERR_INVALID_FILE;
}

static DEVICE *find(const char *alias)
{
    for (int i = 0; i < 32; i++)
        if (devices[i].used && strcasecmp(devices[i].alias, alias) == 0) return &devices[i];
    return NULL;
}

/* Splits on runs of spaces; a word in double quotes may hold spaces. */
static int split(char *s, char **w, int max)
{
    int n = 0;
    while (*s && n < max) {
        while (*s == ' ') s++;
        if (!*s) break;
        if (*s == '"') {
            w[n++] = ++s;
            while (*s && *s != '"') s++;
        } else {
            w[n++] = s;
            while (*s && *s != ' ') s++;
        }
        if (*s) *s++ = 0;
    }
    return n;
}

static const char *word_after(char **w, int n, const char *key)
{
    for (int i = 0; i + 1 < n; i++)
        if (strcasecmp(w[i], key) == 0) return w[i + 1];
    return NULL;
}

int mciSendStringA(const char *command, char *reply, unsigned int length, void *hwnd)
{
    char line[1024], out[256] = "";
    char *w[32];
    int n, rc = 0;
    DEVICE *d;
    const char *v;

    (void)hwnd;
    strncpy(line, command ? command : "", sizeof line - 1);
    line[sizeof line - 1] = 0;
    n = split(line, w, 32);
    if (reply && length) reply[0] = 0;
    if (n < 2) return MCIERR_UNRECOGNIZED_COMMAND;

    if (strcasecmp(w[0], "open") == 0) {
        DEVICE tmp = {0};
        const char *alias = word_after(w, n, "alias");
        if (!alias) alias = w[1];
        if (find(alias)) return MCIERR_DUPLICATE_ALIAS;
        /* the program's paths are Windows paths */
        for (char *c = w[1]; *c; c++)
            if (*c == '\\') *c = '/';
        rc = read_header(w[1], &tmp);
        if (rc) return rc;
        for (int i = 0; i < 32; i++) {
            if (!devices[i].used) {
                devices[i] = tmp;
                devices[i].used = 1;
                strncpy(devices[i].alias, alias, sizeof devices[i].alias - 1);
                return 0;
            }
        }
        return MCIERR_INVALID_DEVICE_NAME;
    }

    d = find(w[1]);
    if (!d) return MCIERR_INVALID_DEVICE_NAME;

    if (strcasecmp(w[0], "close") == 0) {
        d->used = 0;
    } else if (strcasecmp(w[0], "set") == 0 || strcasecmp(w[0], "window") == 0 || strcasecmp(w[0], "put") == 0) {
        /* time format, window and destination: accepted */
    } else if (strcasecmp(w[0], "where") == 0) {
        snprintf(out, sizeof out, "0 0 %ld %ld", d->width, d->height);
    } else if (strcasecmp(w[0], "status") == 0) {
        if (n < 3) return MCIERR_MISSING_PARAMETER;
        if (strcasecmp(w[2], "length") == 0) snprintf(out, sizeof out, "%ld", d->length);
        else if (strcasecmp(w[2], "position") == 0) snprintf(out, sizeof out, "%ld", (long)position(d));
        else if (strcasecmp(w[2], "mode") == 0) {
            position(d);
            strcpy(out, d->mode == PLAYING ? "playing" : d->mode == PAUSED ? "paused" : "stopped");
        } else return MCIERR_UNRECOGNIZED_KEYWORD;
    } else if (strcasecmp(w[0], "play") == 0) {
        d->from = (v = word_after(w, n, "from")) ? atof(v) : position(d);
        d->to = (v = word_after(w, n, "to")) ? atof(v) : d->length;
        d->start = now_ms();
        d->mode = PLAYING;
        position(d);
    } else if (strcasecmp(w[0], "pause") == 0) {
        if (d->mode == PLAYING) {
            d->from = position(d);
            if (d->mode == PLAYING) d->mode = PAUSED;
        }
    } else if (strcasecmp(w[0], "resume") == 0) {
        if (d->mode == PAUSED) {
            d->start = now_ms();
            d->mode = PLAYING;
        }
    } else if (strcasecmp(w[0], "stop") == 0) {
        d->from = position(d);
        d->mode = STOPPED;
    } else if (strcasecmp(w[0], "seek") == 0) {
        if (!(v = word_after(w, n, "to"))) return MCIERR_MISSING_PARAMETER;
        d->from = strcasecmp(v, "start") == 0 ? 0 : strcasecmp(v, "end") == 0 ? d->length : atof(v);
        d->mode = STOPPED;
    } else {
        return MCIERR_UNRECOGNIZED_COMMAND;
    }

    if (reply && length) {
        strncpy(reply, out, length - 1);
        reply[length - 1] = 0;
    }
    return 0;
}

typedef struct {
    uint32_t wXpos, wYpos, wZpos, wButtons;
} JOYINFO;

typedef struct {
    uint16_t wMid, wPid;
    char szPname[32];
    uint32_t wXmin, wXmax, wYmin, wYmax, wZmin, wZmax, wNumButtons, wPeriodMin, wPeriodMax;
    uint32_t wRmin, wRmax, wUmin, wUmax, wVmin, wVmax, wCaps, wMaxAxes, wNumAxes, wMaxButtons;
    char szRegKey[32];
    char szOEMVxD[260];
} JOYCAPSA;

static const char *pad_file(void)
{
    const char *p = getenv("WINMM_PAD");
    return p && *p ? p : NULL;
}

unsigned int joyGetNumDevs(void)
{
    return pad_file() ? 1 : 0;
}

unsigned int joyGetPos(unsigned int id, JOYINFO *pji)
{
    unsigned int x, y, b;
    FILE *f;

    if (!pad_file() || id != 0) return JOYERR_PARMS;
    f = fopen(pad_file(), "r");
    if (!f) return JOYERR_UNPLUGGED;
    if (fscanf(f, "%u %u %u", &x, &y, &b) != 3) {
        fclose(f);
        return JOYERR_UNPLUGGED;
    }
    fclose(f);
    pji->wXpos = x;
    pji->wYpos = y;
    pji->wZpos = 0;
    pji->wButtons = b;
    return 0;
}

unsigned int joyGetDevCaps(unsigned int id, JOYCAPSA *pjc, unsigned int cbjc)
{
    if (!pad_file() || id != 0 || cbjc < sizeof(JOYCAPSA)) return JOYERR_PARMS;
    memset(pjc, 0, sizeof(JOYCAPSA));
    strcpy(pjc->szPname, "WINMM_PAD");
    pjc->wXmax = pjc->wYmax = pjc->wZmax = 65535;
    pjc->wRmax = pjc->wUmax = pjc->wVmax = 65535;
    pjc->wNumButtons = pjc->wMaxButtons = 4;
    pjc->wMaxAxes = pjc->wNumAxes = 2;
    pjc->wPeriodMax = 1000;
    return 0;
}
