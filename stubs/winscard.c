/*
 * STAND-IN for Windows' winscard.dll and the ACS ACR122U NFC readers behind it (a device: it is
 * not rebuilt here). Built into libwinscard.so; Mono loads it for DllImport "winscard.dll".
 * Each process sees two readers; the RF field they share is a folder (WINSCARD_FIELD, by default
 * ${TMPDIR:-/tmp}/winscard) holding one file per tag (mifare1k, ultralight, topaz) and, in air/,
 * one file per frame sent between NFC devices. shared/STANDIN.md describes what it answers.
 */
#include <pthread.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <dirent.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

#define S_OK 0
#define E_INSUFFICIENT_BUFFER 0x80100008
#define E_UNKNOWN_READER 0x80100009
#define E_TIMEOUT 0x8010000A
#define E_SHARING_VIOLATION 0x8010000B
#define E_NO_SMARTCARD 0x8010000C
#define E_INVALID_HANDLE 0x80100003
#define E_INVALID_PARAMETER 0x80100004

#define NREADERS 2
#define MAXCTX 64
#define MAXCARD 64

static const char *reader_names[NREADERS] = {"ACS ACR122U PICC Interface 0",
                                             "ACS ACR122U PICC Interface 1"};

static struct { int used; } ctxs[MAXCTX];
static struct { int used, ctx, reader, direct, sector; } cards[MAXCARD];
static struct {
    unsigned char keys[2][6];
    unsigned char picc_op, led, antenna_off;
    char answering[900]; /* the frame this reader took and has not answered yet */
} readers[NREADERS] = {{.picc_op = 0xFF}, {.picc_op = 0xFF}};
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;

/* ---- the field ---- */

static const char *field_dir(void)
{
    static char dir[512];
    const char *f = getenv("WINSCARD_FIELD");
    if (f && *f)
        snprintf(dir, sizeof dir, "%s", f);
    else
        snprintf(dir, sizeof dir, "%s/winscard", getenv("TMPDIR") ? getenv("TMPDIR") : "/tmp");
    mkdir(dir, 0777);
    char air[600];
    snprintf(air, sizeof air, "%s/air", dir);
    mkdir(air, 0777);
    return dir;
}

enum { NO_TAG = -1, MIFARE1K, ULTRALIGHT, TOPAZ };
static const char *tag_files[] = {"mifare1k", "ultralight", "topaz"};
static const int tag_sizes[] = {1024, 64, 120};

struct tag {
    int type;
    char path[600];
    unsigned char mem[1024];
};

static void fresh_image(struct tag *t)
{
    unsigned char uid[7];
    srand((unsigned)time(NULL) ^ (unsigned)getpid());
    for (int i = 0; i < 7; i++)
        uid[i] = (unsigned char)rand();
    memset(t->mem, 0, sizeof t->mem);
    if (t->type == MIFARE1K) {
        memcpy(t->mem, uid, 4);
        t->mem[4] = uid[0] ^ uid[1] ^ uid[2] ^ uid[3];
        t->mem[5] = 0x08;
        t->mem[6] = 0x04;
        static const unsigned char trailer[16] = {0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0x07,
                                                  0x80, 0x69, 0xFF, 0xFF, 0xFF, 0xFF, 0xFF, 0xFF};
        for (int s = 0; s < 16; s++)
            memcpy(t->mem + (s * 4 + 3) * 16, trailer, 16);
    } else if (t->type == ULTRALIGHT) {
        uid[0] = 0x04;
        memcpy(t->mem, uid, 3);
        t->mem[3] = 0x88 ^ uid[0] ^ uid[1] ^ uid[2];
        memcpy(t->mem + 4, uid + 3, 4);
        t->mem[8] = uid[3] ^ uid[4] ^ uid[5] ^ uid[6];
    } else {
        memcpy(t->mem, uid, 7);
    }
}

static void save_tag(struct tag *t)
{
    FILE *f = fopen(t->path, "r+b");
    if (!f)
        return;
    fwrite(t->mem, 1, tag_sizes[t->type], f);
    fclose(f);
}

/* Finds the tag in the field; with the reader's antenna off no tag is seen. */
static int load_tag(int reader, struct tag *t)
{
    t->type = NO_TAG;
    if (readers[reader].antenna_off)
        return 0;
    for (int i = 0; i < 3; i++) {
        snprintf(t->path, sizeof t->path, "%s/%s", field_dir(), tag_files[i]);
        FILE *f = fopen(t->path, "rb");
        if (!f)
            continue;
        size_t n = fread(t->mem, 1, tag_sizes[i], f);
        fclose(f);
        t->type = i;
        if (n == 0) {
            fresh_image(t);
            save_tag(t);
        }
        return 1;
    }
    return 0;
}

static int uid_of(struct tag *t, unsigned char *uid)
{
    if (t->type == ULTRALIGHT) {
        memcpy(uid, t->mem, 3);
        memcpy(uid + 3, t->mem + 4, 4);
        return 7;
    }
    memcpy(uid, t->mem, 4);
    return 4;
}

/* ---- frames between devices ---- */

static void send_frame(int reader, const unsigned char *data, int len)
{
    struct timespec ts;
    static unsigned seq;
    char tmp[700], name[700];
    clock_gettime(CLOCK_REALTIME, &ts);
    snprintf(name, sizeof name, "%s/air/%010lld%09ld%04u-%d-%d", field_dir(), (long long)ts.tv_sec,
             ts.tv_nsec, seq++ % 10000, (int)getpid(), reader);
    snprintf(tmp, sizeof tmp, "%s/.sending-%d", field_dir(), (int)getpid());
    FILE *f = fopen(tmp, "wb");
    if (!f)
        return;
    fwrite(data, 1, len, f);
    fclose(f);
    rename(tmp, name);
    /* The initiator's exchange ends when the target has taken the frame and answered it (its next
       command), or after two seconds each when nobody does. */
    char busy[900];
    const char *slash = strrchr(name, '/');
    snprintf(busy, sizeof busy, "%.*s/.busy-%s", (int)(slash - name), name, slash + 1);
    for (int waited = 0; waited < 4000 && (access(name, F_OK) == 0 || access(busy, F_OK) == 0);
         waited += 10) {
        if (waited == 2000 && access(name, F_OK) == 0)
            break;
        pthread_mutex_unlock(&lock);
        usleep(10000);
        pthread_mutex_lock(&lock);
    }
}

static int by_name(const struct dirent **a, const struct dirent **b)
{
    return strcmp((*a)->d_name, (*b)->d_name);
}

/* Takes the oldest frame that this process's reader did not send; returns its length or -1. */
static int take_frame(int reader, unsigned char *buf, int cap)
{
    char air[600], mine[64];
    struct dirent **list;
    int found = -1;
    snprintf(air, sizeof air, "%s/air", field_dir());
    snprintf(mine, sizeof mine, "-%d-%d", (int)getpid(), reader);
    int n = scandir(air, &list, NULL, by_name);
    for (int i = 0; i < n; i++) {
        const char *d = list[i]->d_name;
        size_t dl = strlen(d), ml = strlen(mine);
        if (found < 0 && d[0] != '.' && !(dl > ml && strcmp(d + dl - ml, mine) == 0)) {
            char path[900], *claimed = readers[reader].answering;
            snprintf(path, sizeof path, "%s/%s", air, d);
            snprintf(claimed, sizeof readers[reader].answering, "%s/.busy-%s", air, d);
            if (rename(path, claimed) == 0) {
                FILE *f = fopen(claimed, "rb");
                found = f ? (int)fread(buf, 1, cap, f) : 0;
                if (f)
                    fclose(f);
            } else
                claimed[0] = 0;
        }
        free(list[i]);
    }
    if (n >= 0)
        free(list);
    return found;
}

/* ---- Mifare helpers ---- */

static int sector_of(int block) { return block / 4; }

static int value_of(const unsigned char *b, long *v)
{
    for (int i = 0; i < 4; i++)
        if (b[i] != b[i + 8] || (b[i] ^ b[i + 4]) != 0xFF)
            return 0;
    if (b[12] != b[14] || b[13] != b[15] || (b[12] ^ b[13]) != 0xFF)
        return 0;
    *v = (long)(int)(b[0] | b[1] << 8 | b[2] << 16 | (unsigned)b[3] << 24);
    return 1;
}

static void set_value(unsigned char *b, long v, int addr)
{
    for (int i = 0; i < 4; i++) {
        b[i] = b[i + 8] = (unsigned char)(v >> (8 * i));
        b[i + 4] = (unsigned char)~b[i];
    }
    b[12] = b[14] = (unsigned char)addr;
    b[13] = b[15] = (unsigned char)~addr;
}

/* ---- the dispatcher ---- */

static int put(unsigned char *out, const unsigned char *src, int n)
{
    memcpy(out, src, n);
    return n;
}

#define SW(out, n, a, b) (out[n] = a, out[n + 1] = b, n + 2)

static int tag_command(int h, const unsigned char *in, int len, unsigned char *out)
{
    struct tag t;
    int reader = cards[h].reader;
    if (!load_tag(reader, &t))
        return SW(out, 0, 0x63, 0x00);
    if (t.type == TOPAZ && len >= 3 && in[0] == 0x53) {
        if (in[1] >= 120)
            return SW(out, 0, 0x63, 0x00);
        t.mem[in[1]] = in[2];
        save_tag(&t);
        out[0] = in[2];
        return SW(out, 1, 0x90, 0x00);
    }
    if (len < 5 || in[0] != 0xFF)
        return SW(out, 0, 0x63, 0x00);
    int ins = in[1], p1 = in[2], blk = in[3], n = in[4];
    if (ins == 0xCA) {
        if (p1 != 0)
            return SW(out, 0, 0x6A, 0x81);
        int ul = uid_of(&t, out);
        return SW(out, ul, 0x90, 0x00);
    }
    if (ins == 0x82) {
        if (len < 11 || blk > 1 || n != 6)
            return SW(out, 0, 0x63, 0x00);
        memcpy(readers[reader].keys[blk], in + 5, 6);
        return SW(out, 0, 0x90, 0x00);
    }
    int mifare = t.type == MIFARE1K, open = cards[h].sector;
    if (ins == 0x86) {
        if (!mifare || len < 10 || in[7] >= 64 || in[9] > 1 || (in[8] != 0x60 && in[8] != 0x61))
            return SW(out, 0, 0x63, 0x00);
        const unsigned char *trailer = t.mem + (sector_of(in[7]) * 4 + 3) * 16;
        const unsigned char *key = in[8] == 0x60 ? trailer : trailer + 10;
        if (memcmp(key, readers[reader].keys[in[9]], 6) != 0)
            return SW(out, 0, 0x63, 0x00);
        cards[h].sector = sector_of(in[7]);
        return SW(out, 0, 0x90, 0x00);
    }
    if (ins == 0xB0) {
        if (t.type == ULTRALIGHT) {
            for (int i = 0; i < n; i++)
                out[i] = t.mem[(blk * 4 + i) % 64];
            return SW(out, n, 0x90, 0x00);
        }
        if (!mifare || blk >= 64 || sector_of(blk) != open || n > 16)
            return SW(out, 0, 0x63, 0x00);
        put(out, t.mem + blk * 16, n);
        return SW(out, n, 0x90, 0x00);
    }
    if (ins == 0xD6) {
        if (len < 5 + n)
            return SW(out, 0, 0x63, 0x00);
        if (t.type == ULTRALIGHT) {
            if (n != 4 || blk < 2 || blk > 15)
                return SW(out, 0, 0x63, 0x00);
            memcpy(t.mem + blk * 4, in + 5, 4);
        } else {
            if (!mifare || blk >= 64 || n != 16 || sector_of(blk) != open || blk == 0)
                return SW(out, 0, 0x63, 0x00);
            memcpy(t.mem + blk * 16, in + 5, 16);
        }
        save_tag(&t);
        return SW(out, 0, 0x90, 0x00);
    }
    if (!mifare || blk >= 64 || blk % 4 == 3 || sector_of(blk) != open)
        return SW(out, 0, 0x63, 0x00);
    long v, w;
    unsigned char *b = t.mem + blk * 16;
    if (ins == 0xB1) {
        if (!value_of(b, &v))
            return SW(out, 0, 0x63, 0x00);
        for (int i = 0; i < 4; i++)
            out[i] = (unsigned char)(v >> (24 - 8 * i));
        return SW(out, 4, 0x90, 0x00);
    }
    if (ins == 0xD7 && n == 2 && len >= 7 && in[5] == 0x03) {
        int dst = in[6];
        if (dst >= 64 || dst % 4 == 3 || sector_of(dst) != open || !value_of(b, &v))
            return SW(out, 0, 0x63, 0x00);
        set_value(t.mem + dst * 16, v, dst);
        save_tag(&t);
        return SW(out, 0, 0x90, 0x00);
    }
    if (ins == 0xD7 && n == 5 && len >= 10 && in[5] <= 2) {
        w = (long)(int)((unsigned)in[6] << 24 | in[7] << 16 | in[8] << 8 | in[9]);
        if (in[5] == 0)
            v = w;
        else if (!value_of(b, &v))
            return SW(out, 0, 0x63, 0x00);
        else
            v = in[5] == 1 ? v + w : v - w;
        set_value(b, v, in[5] == 0 ? blk : b[12]);
        save_tag(&t);
        return SW(out, 0, 0x90, 0x00);
    }
    return SW(out, 0, 0x63, 0x00);
}

/* PN532 commands wrapped in FF 00 00 00 Lc D4 ... */
static int pn532(int h, const unsigned char *in, int len, unsigned char *out)
{
    int reader = cards[h].reader, cmd = len > 6 ? in[6] : -1;
    struct tag t;
    out[0] = 0xD5;
    out[1] = (unsigned char)(cmd + 1);
    if (cmd == 0x32 && len >= 9 && in[7] == 0x01) {
        readers[reader].antenna_off = !(in[8] & 1);
        return SW(out, 2, 0x90, 0x00);
    }
    if (cmd == 0x04) {
        static const unsigned char with[] = {0x00, 0x01, 0x01, 0x01, 0x00, 0x00, 0x00, 0x80};
        static const unsigned char without[] = {0x00, 0x00, 0x00, 0x80};
        if (load_tag(reader, &t))
            return SW(out, 2 + put(out + 2, with, sizeof with), 0x90, 0x00);
        return SW(out, 2 + put(out + 2, without, sizeof without), 0x90, 0x00);
    }
    if (cmd == 0x4A) {
        static const unsigned char atqa[3][3] = {{0x00, 0x04, 0x08}, {0x00, 0x44, 0x00},
                                                 {0x0C, 0x00, 0x00}};
        if (!load_tag(reader, &t)) {
            out[2] = 0x00;
            return SW(out, 3, 0x90, 0x00);
        }
        out[2] = 0x01;
        out[3] = 0x01;
        put(out + 4, atqa[t.type], 3);
        out[7] = (unsigned char)uid_of(&t, out + 8);
        return SW(out, 8 + out[7], 0x90, 0x00);
    }
    if (cmd == 0x56) {
        static const unsigned char r[] = {0x00, 0x01, 0x11, 0x22, 0x33, 0x44, 0x55, 0x66, 0x77,
                                          0x88, 0x99, 0xAA, 0x00, 0x00, 0x00, 0x0E, 0x32};
        return SW(out, 2 + put(out + 2, r, sizeof r), 0x90, 0x00);
    }
    if (cmd == 0x8C) {
        static const unsigned char r[] = {0x05, 0x11, 0xD4, 0x00, 0x01, 0x11, 0x22, 0x33, 0x44,
                                          0x55, 0x66, 0x77, 0x88, 0x99, 0xAA, 0x00, 0x00, 0x00};
        return SW(out, 2 + put(out + 2, r, sizeof r), 0x90, 0x00);
    }
    if (cmd == 0x40 && len >= 8 && in[7] == 0x01) {
        send_frame(reader, in + 8, len - 8);
        out[2] = 0x00;
        return SW(out, SW(out, 3, 0x90, 0x00), 0x90, 0x00);
    }
    if (cmd == 0x86) {
        unsigned char frame[512];
        for (int waited = 0; waited <= 30000; waited += 20) {
            int n = take_frame(reader, frame, sizeof frame);
            if (n >= 0) {
                out[2] = 0x00;
                return SW(out, 3 + put(out + 3, frame, n), 0x90, 0x00);
            }
            pthread_mutex_unlock(&lock);
            usleep(20000);
            pthread_mutex_lock(&lock);
            if (!cards[h].used)
                break;
        }
        return -1;
    }
    if (cmd == 0x8E) {
        out[2] = 0x00;
        return SW(out, 3, 0x90, 0x00);
    }
    return SW(out, 0, 0x63, 0x00);
}

/* Answers one command; returns the reply length, or -1 for a timeout. */
static int dispatch(int h, const unsigned char *in, int len, unsigned char *out)
{
    int r = cards[h].reader;
    if (readers[r].answering[0]) {
        unlink(readers[r].answering);
        readers[r].answering[0] = 0;
    }
    if (len >= 5 && in[0] == 0xFF && in[1] == 0x00) {
        if (in[2] == 0x48)
            return put(out, (const unsigned char *)"ACR122U201", 10);
        if (in[2] == 0x50) {
            out[0] = readers[r].picc_op;
            return 1;
        }
        if (in[2] == 0x51) {
            out[0] = readers[r].picc_op = in[3];
            return 1;
        }
        if (in[2] == 0x40) {
            unsigned char s = in[3], led = readers[r].led;
            if (s & 0x04)
                led = (led & ~0x01) | (s & 0x01);
            if (s & 0x08)
                led = (led & ~0x02) | (s & 0x02);
            readers[r].led = led;
            out[0] = 0x90;
            out[1] = led;
            return 2;
        }
        if (in[2] == 0x00 && len >= 7 && in[5] == 0xD4)
            return pn532(h, in, len, out);
    }
    return tag_command(h, in, len, out);
}

/* ---- the PC/SC calls ---- */

static int valid_card(int h)
{
    h -= 0x2000;
    if (h < 0 || h >= MAXCARD || !cards[h].used || !ctxs[cards[h].ctx].used)
        return -1;
    return h;
}

static int valid_ctx(int c)
{
    c -= 0x1000;
    return c >= 0 && c < MAXCTX && ctxs[c].used ? c : -1;
}

int SCardEstablishContext(int scope, void *r1, void *r2, int *ctx)
{
    (void)scope, (void)r1, (void)r2;
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAXCTX; i++)
        if (!ctxs[i].used) {
            ctxs[i].used = 1;
            *ctx = 0x1000 + i;
            pthread_mutex_unlock(&lock);
            return S_OK;
        }
    pthread_mutex_unlock(&lock);
    return (int)E_INVALID_PARAMETER;
}

int SCardReleaseContext(int ctx)
{
    pthread_mutex_lock(&lock);
    int c = valid_ctx(ctx);
    if (c >= 0) {
        ctxs[c].used = 0;
        for (int i = 0; i < MAXCARD; i++)
            if (cards[i].ctx == c)
                cards[i].used = 0;
    }
    pthread_mutex_unlock(&lock);
    return c < 0 ? (int)E_INVALID_HANDLE : S_OK;
}

int SCardListReadersA(int ctx, const char *groups, char *list, int *len)
{
    (void)groups;
    int need = 1, rc = S_OK;
    for (int i = 0; i < NREADERS; i++)
        need += (int)strlen(reader_names[i]) + 1;
    pthread_mutex_lock(&lock);
    if (valid_ctx(ctx) < 0)
        rc = (int)E_INVALID_HANDLE;
    else if (list && *len < need)
        rc = (int)E_INSUFFICIENT_BUFFER;
    else if (list) {
        char *p = list;
        for (int i = 0; i < NREADERS; i++) {
            strcpy(p, reader_names[i]);
            p += strlen(p) + 1;
        }
        *p = 0;
    }
    *len = need;
    pthread_mutex_unlock(&lock);
    return rc;
}

int SCardConnectA(int ctx, const char *name, int share, int protocols, int *card, int *protocol)
{
    (void)protocols;
    int r = -1, rc = S_OK;
    struct tag t;
    for (int i = 0; i < NREADERS && name; i++)
        if (strcmp(name, reader_names[i]) == 0)
            r = i;
    pthread_mutex_lock(&lock);
    int c = valid_ctx(ctx);
    if (c < 0)
        rc = (int)E_INVALID_HANDLE;
    else if (r < 0)
        rc = (int)E_UNKNOWN_READER;
    else if (share == 3) {
        for (int i = 0; i < MAXCARD; i++)
            if (cards[i].used && cards[i].direct && cards[i].reader == r && ctxs[cards[i].ctx].used)
                rc = (int)E_SHARING_VIOLATION;
    } else if (!load_tag(r, &t))
        rc = (int)E_NO_SMARTCARD;
    if (rc == S_OK) {
        rc = (int)E_INVALID_PARAMETER;
        for (int i = 0; i < MAXCARD; i++)
            if (!cards[i].used) {
                cards[i].used = 1;
                cards[i].ctx = c;
                cards[i].reader = r;
                cards[i].direct = share == 3;
                cards[i].sector = -1;
                *card = 0x2000 + i;
                *protocol = share == 3 ? 0 : 2;
                rc = S_OK;
                break;
            }
    }
    pthread_mutex_unlock(&lock);
    return rc;
}

int SCardDisconnect(int card, int disposition)
{
    (void)disposition;
    pthread_mutex_lock(&lock);
    int h = valid_card(card);
    if (h >= 0)
        cards[h].used = 0;
    pthread_mutex_unlock(&lock);
    return h < 0 ? (int)E_INVALID_HANDLE : S_OK;
}

int SCardStatusA(int card, char *name, int *namelen, int *state, int *protocol, unsigned char *atr,
                 int *atrlen)
{
    static const unsigned char nn[3][2] = {{0x00, 0x01}, {0x00, 0x03}, {0xF0, 0x04}};
    unsigned char a[20] = {0x3B, 0x8F, 0x80, 0x01, 0x80, 0x4F, 0x0C, 0xA0, 0x00, 0x00,
                           0x03, 0x06, 0x03, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00};
    struct tag t;
    pthread_mutex_lock(&lock);
    int h = valid_card(card), rc = S_OK;
    if (h < 0) {
        pthread_mutex_unlock(&lock);
        return (int)E_INVALID_HANDLE;
    }
    const char *rn = reader_names[cards[h].reader];
    if (namelen) {
        if (name && *namelen > (int)strlen(rn))
            strcpy(name, rn);
        *namelen = (int)strlen(rn) + 1;
    }
    int present = load_tag(cards[h].reader, &t);
    if (state)
        *state = present ? 6 : 2;
    if (protocol)
        *protocol = cards[h].direct ? 0 : 2;
    if (atrlen) {
        int n = 0;
        if (present) {
            a[13] = nn[t.type][0];
            a[14] = nn[t.type][1];
            for (int i = 1; i < 19; i++)
                a[19] ^= a[i];
            n = 20;
        }
        if (atr && *atrlen >= n)
            memcpy(atr, a, n);
        else if (atr)
            rc = (int)E_INSUFFICIENT_BUFFER;
        *atrlen = n;
    }
    pthread_mutex_unlock(&lock);
    return rc;
}

static int exchange(int card, const unsigned char *in, int len, unsigned char *out, int cap,
                    int *written)
{
    unsigned char reply[600];
    pthread_mutex_lock(&lock);
    int h = valid_card(card), rc = S_OK;
    if (h < 0 || !in || len < 0)
        rc = h < 0 ? (int)E_INVALID_HANDLE : (int)E_INVALID_PARAMETER;
    else {
        int n = dispatch(h, in, len, reply);
        if (n < 0)
            rc = (int)E_TIMEOUT;
        else {
            if (n > cap)
                n = cap;
            if (out && n > 0)
                memcpy(out, reply, n);
            *written = n;
        }
    }
    pthread_mutex_unlock(&lock);
    return rc;
}

int SCardTransmit(int card, const void *sendpci, const unsigned char *in, int len, void *recvpci,
                  unsigned char *out, int *outlen)
{
    (void)sendpci, (void)recvpci;
    int n = 0, rc = exchange(card, in, len, out, outlen ? *outlen : 0, &n);
    if (rc == S_OK && outlen)
        *outlen = n;
    return rc;
}

int SCardControl(int card, int code, const unsigned char *in, int len, unsigned char *out, int cap,
                 int *returned)
{
    if (code != 3225264)
        return (int)E_INVALID_PARAMETER;
    int n = 0, rc = exchange(card, in, len, out, cap, &n);
    if (rc == S_OK && returned)
        *returned = n;
    return rc;
}
