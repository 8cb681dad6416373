/*
 * Stand-in for mid2246_vb.dll, the native driver of the 2246 video capture and MPEG encoder board.
 * There is no board here: this small library keeps each board's settings, answers the calls that
 * src/Demo.vb declares (and CVidWindow's SN_Repaint) with what the form handed in, writes recordings
 * and snapshots as files, and posts the driver's window messages through X11 the way Mono's
 * Windows Forms receives posted messages. Nothing is rendered.
 *
 * The stand-in board is wired with a live NTSC signal on Composite 0 and a live PAL signal on SDI
 * (input 5); every other input is unplugged and there is no DV device.
 *
 * Settings (environment variables):
 *   MID2246_BOARDS        number of boards SN_GetNumBoards reports (default 1)
 *   MID2246_UNPLUG_AFTER  seconds after SN_Initialize at which the board is unplugged (default never)
 */
#define _GNU_SOURCE
#include <X11/Xlib.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <jpeglib.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <sys/stat.h>
#include <time.h>
#include <unistd.h>

#ifndef MAP_FIXED_NOREPLACE
#define MAP_FIXED_NOREPLACE 0x100000
#endif

#define SUCCESS 0
#define ERR_CAPTURING -2
#define ERR_NOTCAPTURING -3
#define ERR_INVALIDFILE -6
#define ERR_NODEVICE -8
#define ERR_NOTINITIALIZED -9
#define ERR_NOMEM -11
#define ERR_INVALIDPARAM -12

#define MAX_BOARDS 30
#define NUM_SOURCES 10
#define SOURCE_DV 4
#define VIDSYS_PAL 1
#define VIDSYS_NTSC 2
#define SIGNAL_GOOD 1
#define OVL_TEXT 1
#define OVL_IMAGE 2
#define NUM_OVERLAYS 8
#define EC_COMPLETE 1
#define NAME_SLOTS 6
#define NAME_LEN 1024

typedef struct { int32_t mpeg, bitrate, vbr, max_vbr_bitrate, framerate; } mpeg_config;
typedef int32_t (*merge_cb)(uint8_t *merged, int32_t size, uint8_t *f0, int32_t h0, uint8_t *f1, int32_t h1,
                            int32_t w, int32_t *width, int32_t *height);

typedef struct { int kind, region, x, y; char value[NAME_LEN]; } overlay;

typedef struct {
    int init, removed;
    intptr_t video_hwnd, msg_hwnd, clip_hwnd;
    int remove_msg;
    double unplug_at;
    int input, bars, vidsys, aspect, mute, render, recmode, freeze, frozen_input, frozen_bars, merge;
    merge_cb custom;
    mpeg_config cfg;
    int mpeg_crop[4], position[8], dvi_res, dvi_bars, dvi_crop[4], levels[4], audio, boost, gpout;
    int streaming;
    /* recording */
    int recording, rec_paused, rec_size_mb, rec_break, clip;
    FILE *rec_file;
    char rec_name[NAME_LEN];
    double rec_bytes;
    intptr_t rec_hwnd;
    int rec_msg;
    /* playback */
    int playing, play_paused, play_ended;
    double play_len, play_pos, play_rate;
    intptr_t play_hwnd;
    int play_msg;
    /* picture shown on the output */
    int showing;
    double show_until;
    /* overlays */
    overlay ovl[NUM_OVERLAYS];
    int ovl_error, ovl_back[3];
    long last_sync;
} board_t;

static board_t boards[MAX_BOARDS];
static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static pthread_t worker;
static int worker_running;

/* What a posted message's LParam points to lies in this low page: an X format-32 value is 32 bits. */
typedef struct { void **vtbl; } event_object;
static struct low_page { event_object events; char names[NAME_SLOTS][NAME_LEN]; } *low;
static int next_name;

/* Messages are queued by the calls and posted by the worker thread. */
typedef struct { intptr_t hwnd; long msg, wparam, lparam; } post_t;
static post_t queue[64];
static int queued;

static double now(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

static void post(intptr_t hwnd, long msg, long wparam, long lparam)
{
    if (hwnd && queued < 64)
        queue[queued++] = (post_t){hwnd, msg, wparam, lparam};
}

static int is_file(const char *path)
{
    struct stat st;
    return stat(path, &st) == 0 && S_ISREG(st.st_mode);
}

static long low_name(const char *name)
{
    char *slot = low->names[next_name++ % NAME_SLOTS];
    snprintf(slot, NAME_LEN, "%s", name);
    return (long)(intptr_t)slot;
}

/* ---- the event object handed to OnPlayEvent as QuartzTypeLib.IMediaEventEx ---- */
static int event_pending;

static int32_t ev_query(void *self, const void *iid, void **out) { (void)iid; *out = self; return 0; }
static uint32_t ev_addref(void *self) { (void)self; return 1; }
static uint32_t ev_release(void *self) { (void)self; return 1; }
static int32_t ev_notimpl(void) { return (int32_t)0x80004001; }
static int32_t ev_get(void *self, int32_t *code, int32_t *p1, int32_t *p2, int32_t timeout)
{
    (void)self; (void)timeout;
    pthread_mutex_lock(&lock);
    *code = event_pending ? EC_COMPLETE : 0;
    event_pending = 0;
    pthread_mutex_unlock(&lock);
    *p1 = *p2 = 0;
    return *code ? 0 : (int32_t)0x80004004;
}
static int32_t ev_free(void *self, int32_t code, int32_t p1, int32_t p2) { (void)self; (void)code; (void)p1; (void)p2; return 0; }
static void *ev_vtbl[] = {ev_query, ev_addref, ev_release, ev_notimpl, ev_notimpl, ev_notimpl, ev_notimpl, ev_get, ev_free};

/* ---- the board's own thread: recording, playback, unplugging, posting ---- */
static void clip_name(board_t *b, char *name)
{
    if (b->clip == 0)
        snprintf(name, NAME_LEN, "%s", b->rec_name);
    else
        snprintf(name, NAME_LEN, "%s_%d", b->rec_name, b->clip);
}

static void open_clip(board_t *b)
{
    char name[NAME_LEN];
    clip_name(b, name);
    b->rec_file = fopen(name, "wb");
    b->rec_bytes = 0;
}

static void end_record(board_t *b, int reason)
{
    char name[NAME_LEN];
    if (b->rec_file)
        fclose(b->rec_file);
    b->rec_file = NULL;
    clip_name(b, name);
    post(b->rec_hwnd, b->rec_msg, reason, low_name(name));
    if (reason == 4) {
        b->clip++;
        open_clip(b);
    } else {
        b->recording = 0;
    }
}

static void tick(board_t *b, double t, double dt)
{
    if (b->recording && !b->rec_paused && b->rec_file) {
        static const char zeros[65536];
        double limit = b->rec_size_mb ? b->rec_size_mb * 1048576.0 : 1e300;
        double want = b->rec_bytes + b->cfg.bitrate / 8.0 * dt;
        size_t n;
        if (want > limit)
            want = limit;
        for (n = (size_t)want - (size_t)b->rec_bytes; n > 0;) {
            size_t k = n < sizeof zeros ? n : sizeof zeros;
            fwrite(zeros, 1, k, b->rec_file);
            n -= k;
        }
        b->rec_bytes = want;
        if (want >= limit)
            end_record(b, b->rec_break ? 4 : 5);
    }
    if (b->playing && !b->play_paused && !b->play_ended) {
        b->play_pos += dt * b->play_rate;
        if (b->play_pos >= b->play_len) {
            b->play_pos = b->play_len;
            b->play_ended = 1;
            event_pending = 1;
            post(b->play_hwnd, b->play_msg, 0, (long)(intptr_t)&low->events);
        }
    }
    if (b->showing && t >= b->show_until)
        b->showing = 0;
    if (!b->removed && b->unplug_at && t >= b->unplug_at) {
        b->removed = 1;
        post(b->msg_hwnd, b->remove_msg, 0, 0);
    }
}

static void *work(void *arg)
{
    Display *dpy = NULL;
    Atom atom = 0;
    double last = now();
    int running = 1;
    (void)arg;
    while (running) {
        post_t out[64];
        int i, n;
        double t;
        usleep(20000);
        pthread_mutex_lock(&lock);
        t = now();
        running = 0;
        for (i = 0; i < MAX_BOARDS; i++)
            if (boards[i].init) {
                tick(&boards[i], t, t - last);
                running = 1;
            }
        last = t;
        n = queued;
        memcpy(out, queue, n * sizeof *out);
        queued = 0;
        pthread_mutex_unlock(&lock);
        if (n && !dpy && getenv("DISPLAY") && (dpy = XOpenDisplay(NULL)))
            atom = XInternAtom(dpy, "_SWF_PostMessageAtom", False);
        for (i = 0; i < n && dpy; i++) {
            XEvent ev;
            memset(&ev, 0, sizeof ev);
            ev.xclient.type = ClientMessage;
            ev.xclient.window = out[i].hwnd;
            ev.xclient.message_type = atom;
            ev.xclient.format = 32;
            ev.xclient.data.l[0] = out[i].hwnd;
            ev.xclient.data.l[1] = out[i].msg;
            ev.xclient.data.l[2] = out[i].wparam;
            ev.xclient.data.l[3] = out[i].lparam;
            XSendEvent(dpy, out[i].hwnd, False, NoEventMask, &ev);
        }
        if (n && dpy)
            XFlush(dpy);
    }
    if (dpy)
        XCloseDisplay(dpy);
    return NULL;
}

/* ---- entry points ---- */
static int num_boards(void)
{
    const char *s = getenv("MID2246_BOARDS");
    int n = s ? atoi(s) : 1;
    return n < 0 ? 0 : n > MAX_BOARDS ? MAX_BOARDS : n;
}

/* Every call for a board takes the lock and finds the board, or answers why not. */
#define BOARD(id)                                           \
    board_t *b;                                             \
    int rc = SUCCESS;                                       \
    if ((id) < 0 || (id) >= num_boards())                   \
        return ERR_NODEVICE;                                \
    b = &boards[id];                                        \
    pthread_mutex_lock(&lock);                              \
    if (!b->init) {                                         \
        pthread_mutex_unlock(&lock);                        \
        return ERR_NOTINITIALIZED;                          \
    }
#define DONE                                                \
    pthread_mutex_unlock(&lock);                            \
    return rc;
#define CHECK(ok)                                           \
    if (!(ok)) {                                            \
        rc = ERR_INVALIDPARAM;                              \
        goto out;                                           \
    }

int32_t SN_GetNumBoards(int32_t *n)
{
    *n = num_boards();
    return SUCCESS;
}

int32_t SN_Initialize(intptr_t hwnd, intptr_t msg_hwnd, int32_t remove_msg, int32_t id)
{
    board_t *b;
    const char *unplug = getenv("MID2246_UNPLUG_AFTER");
    if (id < 0 || id >= num_boards())
        return ERR_NODEVICE;
    pthread_mutex_lock(&lock);
    if (!low) {
        uintptr_t at;
        for (at = 0x10000000; !low && at < 0x70000000; at += 0x1000000) {
            void *p = mmap((void *)at, sizeof *low, PROT_READ | PROT_WRITE,
                           MAP_PRIVATE | MAP_ANONYMOUS | MAP_FIXED_NOREPLACE, -1, 0);
            if (p == (void *)at)
                low = p;
            else if (p != MAP_FAILED)
                munmap(p, sizeof *low);
        }
        low->events.vtbl = ev_vtbl;
    }
    b = &boards[id];
    if (b->rec_file)
        fclose(b->rec_file);
    memset(b, 0, sizeof *b);
    b->init = 1;
    b->video_hwnd = b->clip_hwnd = hwnd;
    b->msg_hwnd = msg_hwnd;
    b->remove_msg = remove_msg;
    b->unplug_at = unplug && *unplug ? now() + atof(unplug) : 0;
    b->vidsys = VIDSYS_NTSC;
    b->render = 1;
    b->merge = 2;
    b->cfg = (mpeg_config){2, 2000000, 0, 0, 0};
    b->play_rate = 1.0;
    if (!worker_running)
        worker_running = pthread_create(&worker, NULL, work, NULL) == 0;
    pthread_mutex_unlock(&lock);
    return SUCCESS;
}

/* The board's thread ends once no board is left running, so none runs while the library unloads. */
int32_t SN_Shutdown(int32_t id)
{
    int i, running = 0, stop;
    pthread_t ending;
    pthread_mutex_lock(&lock);
    for (i = 0; i < MAX_BOARDS; i++) {
        if (id == -1 || id == i) {
            if (boards[i].rec_file)
                fclose(boards[i].rec_file);
            boards[i].rec_file = NULL;
            boards[i].init = 0;
        }
        running |= boards[i].init;
    }
    stop = worker_running && !running;
    worker_running &= !stop;
    ending = worker;
    pthread_mutex_unlock(&lock);
    if (stop)
        pthread_join(ending, NULL);
    return SUCCESS;
}

int32_t SN_GetVersion(const char **driver, const char **fpga, int32_t *board_id, int32_t id)
{
    BOARD(id)
    *driver = "$Driver: 2246 board stand-in 1.0 $";
    *fpga = "$FPGA: none (stand-in) $";
    *board_id = 3;
    DONE
}

int32_t SN_TestDeviceRemoval(int32_t id)
{
    BOARD(id)
    rc = b->removed;
    DONE
}

int32_t SN_UpdateClippingWindow(intptr_t hwnd, int32_t id)
{
    BOARD(id)
    b->clip_hwnd = hwnd;
    DONE
}

int32_t SN_SetVideoPosition(int32_t x, int32_t y, int32_t w, int32_t h, int32_t l, int32_t t, int32_t r, int32_t bt, int32_t id)
{
    BOARD(id)
    CHECK(w >= 0 && h >= 0 && l >= 0 && t >= 0 && r >= 0 && bt >= 0)
    memcpy(b->position, (int[]){x, y, w, h, l, t, r, bt}, sizeof b->position);
out:
    DONE
}

static int live(int input) { return input == 0 || input == 5; }

int32_t SN_SetSource(int32_t input, int32_t bars, int32_t id)
{
    BOARD(id)
    CHECK(input >= 0 && input < NUM_SOURCES)
    if (input == SOURCE_DV) {
        rc = ERR_NODEVICE;
        goto out;
    }
    b->input = input;
    b->bars = bars != 0;
out:
    DONE
}

int32_t SN_SetVidSys(int32_t vidsys, int32_t id)
{
    BOARD(id)
    CHECK(vidsys == VIDSYS_PAL || vidsys == VIDSYS_NTSC)
    b->vidsys = vidsys;
out:
    DONE
}

int32_t SN_SetDvi(int32_t res, int32_t bars, int32_t l, int32_t t, int32_t r, int32_t bt, int32_t id)
{
    BOARD(id)
    CHECK(res >= 0 && res <= 4 && l >= 0 && t >= 0 && r >= 0 && bt >= 0)
    b->dvi_res = res;
    b->dvi_bars = bars != 0;
    memcpy(b->dvi_crop, (int[]){l, t, r, bt}, sizeof b->dvi_crop);
out:
    DONE
}

int32_t SN_SetMpegCrop(int32_t l, int32_t t, int32_t r, int32_t bt, int32_t id)
{
    BOARD(id)
    CHECK(l >= 0 && t >= 0 && r >= 0 && bt >= 0)
    memcpy(b->mpeg_crop, (int[]){l, t, r, bt}, sizeof b->mpeg_crop);
out:
    DONE
}

int32_t SN_SetMpegConfig(const mpeg_config *cfg, int32_t id)
{
    BOARD(id)
    CHECK((cfg->mpeg == 1 || cfg->mpeg == 2 || cfg->mpeg == 4) && cfg->bitrate > 0)
    b->cfg = *cfg;
out:
    DONE
}

int32_t SN_GetMpegConfig(mpeg_config *cfg, int32_t id)
{
    BOARD(id)
    *cfg = b->cfg;
    DONE
}

int32_t SN_GetFrameSync(int32_t *sync, int32_t id)
{
    BOARD(id)
    {
        long frame = (long)(now() * (b->vidsys == VIDSYS_PAL ? 25 : 30));
        *sync = frame != b->last_sync;
        b->last_sync = frame;
    }
    DONE
}

int32_t SN_IsValidVid(int32_t input, int32_t id)
{
    BOARD(id)
    rc = input >= 0 && input <= 3 && live(input);
    DONE
}

int32_t SN_IsValidSdi(int32_t input, int32_t id)
{
    BOARD(id)
    rc = input >= 5 && input <= 9 && live(input);
    DONE
}

int32_t SN_IsValidDv(int32_t id)
{
    BOARD(id)
    rc = 0;
    DONE
}

int32_t SN_GetVidStatus(int32_t id)
{
    BOARD(id)
    rc = b->bars || live(b->input) ? SIGNAL_GOOD : 0;
    DONE
}

int32_t SN_EnumerateInputs(int32_t *status, int32_t *vidsys, int32_t id)
{
    int i;
    BOARD(id)
    for (i = 0; i < NUM_SOURCES; i++) {
        status[i] = live(i) || (b->bars && i == b->input) ? SIGNAL_GOOD : 0;
        vidsys[i] = i == 0 ? VIDSYS_NTSC : i == 5 ? VIDSYS_PAL : 0;
    }
    DONE
}

int32_t SN_StartStream(int32_t id)
{
    BOARD(id)
    if (b->streaming)
        rc = ERR_CAPTURING;
    b->streaming = 1;
    DONE
}

int32_t SN_StopStream(int32_t id)
{
    BOARD(id)
    if (!b->streaming)
        rc = ERR_NOTCAPTURING;
    if (b->recording)
        end_record(b, 3);
    b->streaming = 0;
    DONE
}

int32_t SN_StartRecordW(const char *name, int32_t size_mb, int32_t brk, int32_t id)
{
    BOARD(id)
    if (!b->streaming) {
        rc = ERR_NOTCAPTURING;
        goto out;
    }
    if (b->recording) {
        rc = ERR_CAPTURING;
        goto out;
    }
    CHECK(size_mb >= 0)
    snprintf(b->rec_name, sizeof b->rec_name, "%s", name);
    b->clip = 0;
    open_clip(b);
    if (!b->rec_file) {
        rc = ERR_INVALIDFILE;
        goto out;
    }
    b->rec_size_mb = size_mb;
    b->rec_break = brk != 0;
    b->rec_paused = 0;
    b->recording = 1;
out:
    DONE
}

int32_t SN_StartRecord(const char *name, int32_t size_mb, int32_t brk, int32_t id)
{
    return SN_StartRecordW(name, size_mb, brk, id);
}

int32_t SN_SetNotifyAtRecordEnd(intptr_t hwnd, int32_t msg, int32_t id)
{
    BOARD(id)
    b->rec_hwnd = hwnd;
    b->rec_msg = msg;
    DONE
}

static int32_t set_rec_paused(int paused, int32_t id)
{
    BOARD(id)
    if (!b->recording)
        rc = ERR_NOTCAPTURING;
    else
        b->rec_paused = paused;
    DONE
}

int32_t SN_PauseRecord(int32_t id) { return set_rec_paused(1, id); }
int32_t SN_ResumeRecord(int32_t id) { return set_rec_paused(0, id); }

int32_t SN_StopRecord(int32_t id)
{
    BOARD(id)
    if (!b->recording)
        rc = ERR_NOTCAPTURING;
    else
        end_record(b, 3);
    DONE
}

int32_t SN_SetMergeMethod(int32_t method, merge_cb custom, int32_t id)
{
    BOARD(id)
    CHECK(method >= 0 && method <= 4)
    b->merge = method;
    b->custom = custom;
out:
    DONE
}

/* One RGB frame of the current input, or of the frozen one, as two fields: colour bars, a test
   pattern, or black. */
static void grab(const board_t *b, int w, int h, uint8_t *f0, uint8_t *f1)
{
    int input = b->freeze ? b->frozen_input : b->input, show_bars = b->freeze ? b->frozen_bars : b->bars;
    static const uint8_t bars[8][3] = {{255, 255, 255}, {255, 255, 0}, {0, 255, 255}, {0, 255, 0},
                                       {255, 0, 255}, {255, 0, 0}, {0, 0, 255}, {0, 0, 0}};
    int x, y;
    for (y = 0; y < h; y++) {
        uint8_t *row = (y & 1 ? f1 : f0) + (y / 2) * w * 3;
        for (x = 0; x < w; x++) {
            uint8_t *p = row + x * 3;
            if (show_bars)
                memcpy(p, bars[x * 8 / w], 3);
            else if (live(input))
                p[0] = p[1] = p[2] = (uint8_t)((x + y) * 255 / (w + h));
            else
                p[0] = p[1] = p[2] = 0;
        }
    }
}

static void write_image(const char *name, int type, int w, int h, const uint8_t *rgb, int qual)
{
    char path[NAME_LEN + 8];
    FILE *f;
    int y;
    snprintf(path, sizeof path, "%s.%s", name, type == 1 ? "jpg" : type == 2 ? "bmp" : "ppm");
    if (!(f = fopen(path, "wb")))
        return;
    if (type == 1) {
        struct jpeg_compress_struct c;
        struct jpeg_error_mgr e;
        c.err = jpeg_std_error(&e);
        jpeg_create_compress(&c);
        jpeg_stdio_dest(&c, f);
        c.image_width = w;
        c.image_height = h;
        c.input_components = 3;
        c.in_color_space = JCS_RGB;
        jpeg_set_defaults(&c);
        jpeg_set_quality(&c, qual > 0 && qual <= 100 ? qual : 90, TRUE);
        jpeg_start_compress(&c, TRUE);
        for (y = 0; y < h; y++) {
            JSAMPROW row = (JSAMPROW)(rgb + y * w * 3);
            jpeg_write_scanlines(&c, &row, 1);
        }
        jpeg_finish_compress(&c);
        jpeg_destroy_compress(&c);
    } else if (type == 2) {
        int stride = (w * 3 + 3) & ~3, x;
        uint32_t head[13] = {54 + stride * h, 0, 54, 40, w, h, 1 | 24 << 16, 0, stride * h, 2835, 2835, 0, 0};
        uint8_t *row = calloc(stride, 1);
        fwrite("BM", 1, 2, f);
        fwrite(head, 4, 13, f);
        for (y = h - 1; y >= 0; y--) {
            for (x = 0; x < w; x++) {
                row[x * 3] = rgb[(y * w + x) * 3 + 2];
                row[x * 3 + 1] = rgb[(y * w + x) * 3 + 1];
                row[x * 3 + 2] = rgb[(y * w + x) * 3];
            }
            fwrite(row, 1, stride, f);
        }
        free(row);
    } else {
        fprintf(f, "P6\n%d %d\n255\n", w, h);
        fwrite(rgb, 1, (size_t)w * h * 3, f);
    }
    fclose(f);
}

int32_t SN_SnapshotToFileW(const char *name, int32_t filetype, int32_t freezetime, int32_t wait, int32_t qual,
                           int32_t cust_size, int32_t id)
{
    int w = 720, h, fh, ow, oh, y, type;
    uint8_t *f0, *f1, *out;
    merge_cb custom;
    int method;
    (void)freezetime; (void)wait; (void)cust_size;
    {
        BOARD(id)
        h = b->vidsys == VIDSYS_PAL ? 576 : 480;
        fh = h / 2;
        f0 = malloc((size_t)w * 3 * fh);
        f1 = malloc((size_t)w * 3 * fh);
        out = calloc((size_t)w * 3 * h, 1);
        grab(b, w, h, f0, f1);
        method = b->merge;
        custom = b->custom;
        pthread_mutex_unlock(&lock);
        (void)rc;
    }
    ow = w;
    oh = h;
    for (y = 0; y < h && method != 4; y++) {
        uint8_t *dst = out + (size_t)y * w * 3;
        const uint8_t *a = f0 + (size_t)(y / 2) * w * 3, *c = f1 + (size_t)(y / 2) * w * 3;
        const uint8_t *next = f0 + (size_t)(y / 2 + 1 < fh ? y / 2 + 1 : y / 2) * w * 3;
        int x;
        if (method == 0) {
            oh = fh;
            if (y < fh)
                memcpy(dst, f0 + (size_t)y * w * 3, w * 3);
        } else if (method == 1 || !(y & 1)) {
            memcpy(dst, a, w * 3);
        } else if (method == 2) {
            memcpy(dst, c, w * 3);
        } else {
            for (x = 0; x < w * 3; x++)
                dst[x] = (uint8_t)((a[x] + next[x]) / 2);
        }
    }
    if (method == 4 && custom)
        custom(out, w * 3 * h, f0, fh, f1, fh, w * 3, &ow, &oh);
    for (type = 1; type <= 4; type <<= 1)
        if (filetype & type)
            write_image(name, type, ow, oh, out, qual);
    free(f0);
    free(f1);
    free(out);
    return SUCCESS;
}

int32_t SN_SnapshotToFile(const char *name, int32_t filetype, int32_t freezetime, int32_t wait, int32_t qual,
                          int32_t cust_size, int32_t id)
{
    return SN_SnapshotToFileW(name, filetype, freezetime, wait, qual, cust_size, id);
}

int32_t SN_FreezeFrame(int32_t freeze, int32_t id)
{
    BOARD(id)
    if (freeze && !b->freeze) {
        b->frozen_input = b->input;
        b->frozen_bars = b->bars;
    }
    b->freeze = freeze != 0;
    DONE
}

int32_t SN_PlaybackVideoW(const char *name, int32_t id)
{
    struct stat st;
    BOARD(id)
    if (stat(name, &st) != 0 || !S_ISREG(st.st_mode)) {
        rc = ERR_INVALIDFILE;
        goto out;
    }
    b->play_len = st.st_size / (b->cfg.bitrate / 8.0);
    if (b->play_len < 1)
        b->play_len = 1;
    b->play_pos = 0;
    b->playing = 1;
    b->play_paused = b->play_ended = 0;
out:
    DONE
}

int32_t SN_StopPlayback(int32_t id)
{
    BOARD(id)
    if (!b->playing)
        rc = ERR_NOTCAPTURING;
    b->playing = 0;
    DONE
}

int32_t SN_PausePlayback(int32_t pause, int32_t id)
{
    BOARD(id)
    b->play_paused = pause != 0;
    DONE
}

int32_t SN_SetNotifyDuringFilePlay(intptr_t hwnd, int32_t msg, int32_t id)
{
    BOARD(id)
    b->play_hwnd = hwnd;
    b->play_msg = msg;
    DONE
}

int32_t SN_PlaybackSetRate(double rate, int32_t id)
{
    BOARD(id)
    CHECK(rate > 0)
    b->play_rate = rate;
out:
    DONE
}

int32_t SN_PlaybackSetSeekPosition(int32_t pos, int32_t range, int32_t id)
{
    BOARD(id)
    CHECK(range > 0 && pos >= 0 && pos <= range)
    if (!b->playing) {
        rc = ERR_NOTCAPTURING;
        goto out;
    }
    b->play_pos = b->play_len * pos / range;
    b->play_ended = 0;
out:
    DONE
}

int32_t SN_PlaybackGetSeekPosition(int32_t range, int32_t id)
{
    BOARD(id)
    rc = b->playing ? (int32_t)(b->play_pos / b->play_len * range) : -1;
    DONE
}

int32_t SN_DisplaySnapshotW(const char *name, int32_t seconds, int32_t id)
{
    static const char *ext[] = {"", ".jpg", ".bmp", ".ppm"};
    char path[NAME_LEN + 8];
    int i;
    BOARD(id)
    rc = ERR_INVALIDFILE;
    for (i = 0; i < 4 && rc; i++) {
        snprintf(path, sizeof path, "%s%s", name, ext[i]);
        if (is_file(path)) {
            b->showing = 1;
            b->show_until = now() + seconds;
            rc = SUCCESS;
        }
    }
    DONE
}

int32_t SN_StopDisplaySnapshot(int32_t id)
{
    BOARD(id)
    if (!b->showing)
        rc = ERR_NOTCAPTURING;
    b->showing = 0;
    DONE
}

#define FLAG_PAIR(set, get, field)                         \
    int32_t set(int32_t v, int32_t id)                     \
    {                                                      \
        BOARD(id)                                          \
        b->field = v != 0;                                 \
        DONE                                               \
    }                                                      \
    int32_t get(int32_t *v, int32_t id)                    \
    {                                                      \
        BOARD(id)                                          \
        *v = b->field;                                     \
        DONE                                               \
    }
FLAG_PAIR(SN_SetMute, SN_GetMute, mute)
FLAG_PAIR(SN_SetRenderVideo, SN_GetRenderVideo, render)

int32_t SN_SetAspectRatio(int32_t mode, int32_t id)
{
    BOARD(id)
    CHECK(mode == 0 || mode == 1)
    b->aspect = mode;
out:
    DONE
}

int32_t SN_GetAspectRatio(int32_t *mode, int32_t id)
{
    BOARD(id)
    *mode = b->aspect;
    DONE
}

int32_t SN_SetRecordMode(int32_t mode, int32_t id)
{
    BOARD(id)
    CHECK(mode >= 0 && mode <= 2)
    b->recmode = mode;
out:
    DONE
}

int32_t SN_GetRecordVideoStream(int32_t *video, int32_t id)
{
    BOARD(id)
    *video = b->recmode != 2;
    DONE
}

/* ---- overlays ---- */
static int set_overlay(board_t *b, int idx, int kind, int x, int y, const char *value, int region)
{
    int i;
    if (idx < 0)
        for (i = 0; i < NUM_OVERLAYS && idx < 0; i++)
            if (!b->ovl[i].kind)
                idx = i;
    if (idx < 0 || idx >= NUM_OVERLAYS)
        return b->ovl_error = idx < 0 ? ERR_NOMEM : ERR_INVALIDPARAM;
    if (kind == OVL_IMAGE && !is_file(value))
        return b->ovl_error = ERR_INVALIDFILE;
    b->ovl[idx] = (overlay){kind, region, x, y, ""};
    snprintf(b->ovl[idx].value, NAME_LEN, "%s", value);
    return SUCCESS;
}

int32_t SN_OverlayTextIdx(int32_t idx, int32_t x, int32_t y, const uint8_t *t, int32_t region, int32_t id)
{
    char text[257];
    BOARD(id)
    snprintf(text, sizeof text, "%.256s", (const char *)t);
    rc = set_overlay(b, idx, OVL_TEXT, x, y, text, region);
    DONE
}

int32_t SN_OverlayText(int32_t x, int32_t y, const uint8_t *t, int32_t region, int32_t id)
{
    return SN_OverlayTextIdx(-1, x, y, t, region, id);
}

int32_t SN_OverlayImageIdx(int32_t idx, int32_t x, int32_t y, const char *path, int32_t region, int32_t id)
{
    BOARD(id)
    rc = set_overlay(b, idx, OVL_IMAGE, x, y, path, region);
    DONE
}

int32_t SN_OverlayImage(int32_t x, int32_t y, const char *path, int32_t region, int32_t id)
{
    return SN_OverlayImageIdx(-1, x, y, path, region, id);
}

int32_t SN_GetOverlayIdx(int32_t idx, int32_t *kind, int32_t *region, int32_t *group, int32_t *x, int32_t *y,
                         const char **value, int32_t id)
{
    BOARD(id)
    CHECK(idx >= 0 && idx < NUM_OVERLAYS)
    *kind = b->ovl[idx].kind;
    *region = b->ovl[idx].region;
    *group = (int32_t)strlen(b->ovl[idx].value);
    *x = b->ovl[idx].x;
    *y = b->ovl[idx].y;
    *value = b->ovl[idx].value;
out:
    DONE
}

int32_t SN_OverlayBackgroundColor(int32_t r, int32_t g, int32_t bl, int32_t id)
{
    BOARD(id)
    memcpy(b->ovl_back, (int[]){r, g, bl}, sizeof b->ovl_back);
    DONE
}

int32_t SN_MoveOverlay(int32_t idx, int32_t x, int32_t y, int32_t id)
{
    BOARD(id)
    CHECK(idx >= 0 && idx < NUM_OVERLAYS && b->ovl[idx].kind)
    b->ovl[idx].x = x;
    b->ovl[idx].y = y;
out:
    DONE
}

int32_t SN_UpdateOverlay(int32_t id)
{
    BOARD(id)
    rc = b->ovl_error;
    b->ovl_error = SUCCESS;
    DONE
}

int32_t SN_ClearOverlay(int32_t id)
{
    BOARD(id)
    memset(b->ovl, 0, sizeof b->ovl);
    DONE
}

int32_t SN_SetLevels(int32_t which, int32_t value, int32_t id)
{
    int i = which == 1 ? 0 : which == 2 ? 1 : which == 4 ? 2 : which == 8 ? 3 : -1;
    BOARD(id)
    CHECK(i >= 0 && value >= 0 && value <= 255)
    b->levels[i] = value;
out:
    DONE
}

int32_t SN_SetAudioInput(int32_t audio, int32_t boost, int32_t id)
{
    BOARD(id)
    CHECK(audio == 0 || audio == 1)
    b->audio = audio;
    b->boost = boost != 0;
out:
    DONE
}

int32_t SN_SetGPOutput(int32_t states, int32_t id)
{
    BOARD(id)
    b->gpout = states & 0xFF;
    DONE
}

int32_t SN_GetGPOutput(int32_t *states, int32_t id)
{
    BOARD(id)
    *states = b->gpout;
    DONE
}

/* The stand-in board's 8 inputs are wired to its outputs. */
int32_t SN_GetGPInput(int32_t *states, int32_t id)
{
    return SN_GetGPOutput(states, id);
}

int32_t SN_Repaint(intptr_t hdc)
{
    (void)hdc;
    return SUCCESS;
}
