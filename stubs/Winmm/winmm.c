/* Stand-in for the waveOut functions of winmm.dll (a sound card's wave output) under Mono: the ones
   NAudio's WaveOutEvent calls (open, prepare/unprepare header, write, reset, close). It plays nothing:
   a thread takes the written buffers in order, each for its real-time length at the opened format's
   byte rate, then marks it done; when WINMM_PLAY_FILE names a file, each buffer taken is appended to
   it, so a run can check what was played. The open's callback event is not signalled: WaveOutEvent
   finds done buffers by polling. Built as bin/libwinmm.so by RenraDex.csproj; NAudio.dll.config maps
   NAudio's winmm.dll imports to it. */
#include <errno.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#define MMSYSERR_NOERROR 0
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_NOMEM 7
#define MMSYSERR_INVALPARAM 11
#define WAVERR_BADFORMAT 32
#define WAVERR_STILLPLAYING 33
#define WAVERR_UNPREPARED 34
#define WHDR_DONE 1
#define WHDR_PREPARED 2
#define WHDR_INQUEUE 0x10

#pragma pack(push, 2)
typedef struct
{
    uint16_t wFormatTag, nChannels;
    uint32_t nSamplesPerSec, nAvgBytesPerSec;
    uint16_t nBlockAlign, wBitsPerSample, cbSize;
} WAVEFORMATEX;
#pragma pack(pop)

/* NAudio's WaveHeader: natural alignment, 64-bit pointers; lpNext links the queue. */
typedef struct WAVEHDR
{
    uint8_t *lpData;
    uint32_t dwBufferLength, dwBytesRecorded;
    uintptr_t dwUser;
    uint32_t dwFlags, dwLoops;
    struct WAVEHDR *lpNext;
    uintptr_t reserved;
} WAVEHDR;

typedef struct
{
    WAVEFORMATEX fmt;
    pthread_mutex_t lock;
    pthread_cond_t cond;
    pthread_t thread;
    WAVEHDR *head, *tail;
    int bClosing;
} WAVEOUT;

static void Done(WAVEHDR *h)
{
    h->dwFlags = (h->dwFlags & ~WHDR_INQUEUE) | WHDR_DONE;
}

static void *Play(void *p)
{
    WAVEOUT *w = p;
    pthread_mutex_lock(&w->lock);
    while (!w->bClosing)
    {
        WAVEHDR *h = w->head;
        if (!h)
        {
            pthread_cond_wait(&w->cond, &w->lock);
            continue;
        }
        struct timespec t;
        clock_gettime(CLOCK_REALTIME, &t);
        uint64_t ns = t.tv_nsec + (uint64_t)h->dwBufferLength * 1000000000 / w->fmt.nAvgBytesPerSec;
        t.tv_sec += ns / 1000000000;
        t.tv_nsec = ns % 1000000000;
        while (w->head == h && !w->bClosing && pthread_cond_timedwait(&w->cond, &w->lock, &t) != ETIMEDOUT)
            ;
        if (w->head != h || w->bClosing)
            continue;
        const char *strFile = getenv("WINMM_PLAY_FILE");
        FILE *f = strFile ? fopen(strFile, "ab") : NULL;
        if (f)
        {
            fwrite(h->lpData, 1, h->dwBufferLength, f);
            fclose(f);
        }
        if (!(w->head = h->lpNext))
            w->tail = NULL;
        Done(h);
    }
    pthread_mutex_unlock(&w->lock);
    return NULL;
}

int waveOutOpen(WAVEOUT **phwo, intptr_t uDeviceID, const WAVEFORMATEX *pwfx, uintptr_t dwCallback, uintptr_t dwInstance, uint32_t fdwOpen)
{
    if (!phwo || !pwfx)
        return MMSYSERR_INVALPARAM;
    if (!pwfx->nAvgBytesPerSec)
        return WAVERR_BADFORMAT;
    WAVEOUT *w = calloc(1, sizeof(WAVEOUT));
    if (!w)
        return MMSYSERR_NOMEM;
    w->fmt = *pwfx;
    pthread_mutex_init(&w->lock, NULL);
    pthread_cond_init(&w->cond, NULL);
    if (pthread_create(&w->thread, NULL, Play, w))
    {
        free(w);
        return MMSYSERR_NOMEM;
    }
    *phwo = w;
    return MMSYSERR_NOERROR;
}

int waveOutPrepareHeader(WAVEOUT *hwo, WAVEHDR *pwh, uint32_t cbwh)
{
    if (!hwo || !pwh || !pwh->lpData)
        return MMSYSERR_INVALPARAM;
    pwh->dwFlags |= WHDR_PREPARED;
    return MMSYSERR_NOERROR;
}

int waveOutUnprepareHeader(WAVEOUT *hwo, WAVEHDR *pwh, uint32_t cbwh)
{
    if (!hwo || !pwh)
        return MMSYSERR_INVALPARAM;
    pthread_mutex_lock(&hwo->lock);
    int r = pwh->dwFlags & WHDR_INQUEUE ? WAVERR_STILLPLAYING : MMSYSERR_NOERROR;
    if (!r)
        pwh->dwFlags &= ~WHDR_PREPARED;
    pthread_mutex_unlock(&hwo->lock);
    return r;
}

int waveOutWrite(WAVEOUT *hwo, WAVEHDR *pwh, uint32_t cbwh)
{
    if (!hwo || !pwh)
        return MMSYSERR_INVALPARAM;
    if (!(pwh->dwFlags & WHDR_PREPARED))
        return WAVERR_UNPREPARED;
    pthread_mutex_lock(&hwo->lock);
    pwh->dwFlags = (pwh->dwFlags & ~WHDR_DONE) | WHDR_INQUEUE;
    pwh->lpNext = NULL;
    if (hwo->tail)
        hwo->tail->lpNext = pwh;
    else
        hwo->head = pwh;
    hwo->tail = pwh;
    pthread_cond_signal(&hwo->cond);
    pthread_mutex_unlock(&hwo->lock);
    return MMSYSERR_NOERROR;
}

/* Every queued buffer is done at once, unplayed. */
int waveOutReset(WAVEOUT *hwo)
{
    if (!hwo)
        return MMSYSERR_INVALHANDLE;
    pthread_mutex_lock(&hwo->lock);
    for (WAVEHDR *h = hwo->head; h; h = h->lpNext)
        Done(h);
    hwo->head = hwo->tail = NULL;
    pthread_cond_signal(&hwo->cond);
    pthread_mutex_unlock(&hwo->lock);
    return MMSYSERR_NOERROR;
}

int waveOutClose(WAVEOUT *hwo)
{
    if (!hwo)
        return MMSYSERR_INVALHANDLE;
    waveOutReset(hwo);
    pthread_mutex_lock(&hwo->lock);
    hwo->bClosing = 1;
    pthread_cond_signal(&hwo->cond);
    pthread_mutex_unlock(&hwo->lock);
    pthread_join(hwo->thread, NULL);
    free(hwo);
    return MMSYSERR_NOERROR;
}
