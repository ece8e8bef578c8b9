/* Stand-in for the Windows audio compression manager (Msacm32.dll) under Mono: the acm functions that
   NAudio's WaveFormatConversionStream, AcmStream.SuggestPcmFormat and AcmMp3FrameDecompressor call
   (stream open/size/prepare/convert/unprepare/reset/close, format suggest). It converts A-law to and
   from 16-bit PCM, 16-bit PCM to fewer channels (the channels averaged), and MP3 to 16-bit PCM, handed
   on to Debian's libmpg123; any other pair of formats is refused with ACMERR_NOTPOSSIBLE, and no rate
   is changed. Built as bin/libmsacm32.so by DataConversion.csproj; NAudio.dll.config maps NAudio's
   Msacm32.dll imports to it. */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>
#include <mpg123.h>

#define MMSYSERR_NOERROR 0
#define MMSYSERR_ERROR 1
#define MMSYSERR_INVALHANDLE 5
#define MMSYSERR_NOMEM 7
#define MMSYSERR_INVALPARAM 11
#define ACMERR_NOTPOSSIBLE 512

#define WAVE_FORMAT_PCM 1
#define WAVE_FORMAT_ALAW 6
#define WAVE_FORMAT_MPEGLAYER3 0x55
#define ACM_STREAMSIZEF_DESTINATION 1
#define ACM_STREAMCONVERTF_START 0x10
#define ACM_FORMATSUGGESTF_WFORMATTAG 0x10000
#define ACMSTREAMHEADER_STATUSF_DONE 0x10000
#define ACMSTREAMHEADER_STATUSF_PREPARED 0x20000
/* NAudio's Mp3FileReader takes at most two decoded frames of 1152 samples from one call. */
#define MP3_MAX_SAMPLES_PER_CALL (2 * 1152)

#pragma pack(push, 2)
typedef struct
{
    uint16_t wFormatTag, nChannels;
    uint32_t nSamplesPerSec, nAvgBytesPerSec;
    uint16_t nBlockAlign, wBitsPerSample, cbSize;
} WAVEFORMATEX;
#pragma pack(pop)

/* NAudio's AcmStreamHeaderStruct: natural alignment, 64-bit pointers. */
typedef struct
{
    uint32_t cbStruct, fdwStatus;
    uintptr_t dwUser;
    uint8_t *pbSrc;
    uint32_t cbSrcLength, cbSrcLengthUsed;
    uintptr_t dwSrcUser;
    uint8_t *pbDst;
    uint32_t cbDstLength, cbDstLengthUsed;
    uintptr_t dwDstUser;
} ACMSTREAMHEADER;

typedef struct
{
    WAVEFORMATEX src, dst;
    mpg123_handle *mp3;
} ACMSTREAM;

static int16_t AlawToLinear(uint8_t a)
{
    a ^= 0x55;
    int iSegment = (a >> 4) & 7;
    int iValue = ((a & 0x0f) << 4) + 8;
    if (iSegment > 0)
        iValue = (iValue + 0x100) << (iSegment - 1);
    return (a & 0x80) ? iValue : -iValue;
}

static uint8_t LinearToAlaw(int16_t iSample)
{
    int iValue = iSample >> 3;
    uint8_t mask = 0xd5;
    if (iValue < 0)
    {
        mask = 0x55;
        iValue = -iValue - 1;
    }
    int iSegment = 0;
    while (iSegment < 8 && iValue > (0x20 << iSegment) - 1)
        iSegment++;
    if (iSegment == 8)
        return 0x7f ^ mask;
    uint8_t a = (uint8_t)(iSegment << 4) | ((iValue >> (iSegment < 2 ? 1 : iSegment)) & 0x0f);
    return a ^ mask;
}

static int IsFormat(const WAVEFORMATEX *f, int iTag, int iBits)
{
    return f->wFormatTag == iTag && f->wBitsPerSample == iBits && f->nChannels > 0;
}

static int Possible(const WAVEFORMATEX *s, const WAVEFORMATEX *d)
{
    if (s->nSamplesPerSec != d->nSamplesPerSec || s->nSamplesPerSec == 0 || !IsFormat(d, d->wFormatTag, d->wFormatTag == WAVE_FORMAT_ALAW ? 8 : 16))
        return 0;
    if (s->wFormatTag == WAVE_FORMAT_PCM && IsFormat(s, WAVE_FORMAT_PCM, 16))
        return d->wFormatTag == WAVE_FORMAT_ALAW ? d->nChannels == s->nChannels
            : d->wFormatTag == WAVE_FORMAT_PCM && (d->nChannels == s->nChannels || d->nChannels == 1);
    return (IsFormat(s, WAVE_FORMAT_ALAW, 8) || (s->wFormatTag == WAVE_FORMAT_MPEGLAYER3 && s->nChannels <= 2))
        && d->wFormatTag == WAVE_FORMAT_PCM && d->nChannels == s->nChannels;
}

static uint32_t BytesPerFrame(const WAVEFORMATEX *f)
{
    return f->nChannels * (f->wFormatTag == WAVE_FORMAT_ALAW ? 1 : 2);
}

int acmStreamOpen(ACMSTREAM **phas, void *had, const WAVEFORMATEX *pwfxSrc, const WAVEFORMATEX *pwfxDst,
                  void *pwfltr, uintptr_t dwCallback, uintptr_t dwInstance, uint32_t fdwOpen)
{
    if (!phas || !pwfxSrc || !pwfxDst)
        return MMSYSERR_INVALPARAM;
    *phas = NULL;
    if (pwfltr || !Possible(pwfxSrc, pwfxDst))
        return ACMERR_NOTPOSSIBLE;
    ACMSTREAM *s = calloc(1, sizeof(ACMSTREAM));
    if (!s)
        return MMSYSERR_NOMEM;
    memcpy(&s->src, pwfxSrc, sizeof(WAVEFORMATEX));
    memcpy(&s->dst, pwfxDst, sizeof(WAVEFORMATEX));
    if (s->src.wFormatTag == WAVE_FORMAT_MPEGLAYER3)
    {
        mpg123_init();
        s->mp3 = mpg123_new(NULL, NULL);
        if (!s->mp3 || mpg123_param(s->mp3, MPG123_ADD_FLAGS, MPG123_QUIET, 0) != MPG123_OK || mpg123_format_none(s->mp3) != MPG123_OK
            || mpg123_format(s->mp3, s->src.nSamplesPerSec, s->src.nChannels == 1 ? MPG123_MONO : MPG123_STEREO, MPG123_ENC_SIGNED_16) != MPG123_OK
            || mpg123_open_feed(s->mp3) != MPG123_OK)
        {
            mpg123_delete(s->mp3);
            free(s);
            return ACMERR_NOTPOSSIBLE;
        }
    }
    *phas = s;
    return MMSYSERR_NOERROR;
}

int acmStreamClose(ACMSTREAM *has, uint32_t fdwClose)
{
    if (!has)
        return MMSYSERR_INVALHANDLE;
    if (has->mp3)
        mpg123_delete(has->mp3);
    free(has);
    return MMSYSERR_NOERROR;
}

/* The size of the output for an input of cbInput bytes (or the input for an output, with
   ACM_STREAMSIZEF_DESTINATION); for MP3, from its average byte rate, with one frame to spare. */
int acmStreamSize(ACMSTREAM *has, uint32_t cbInput, uint32_t *pdwOutputBytes, uint32_t fdwSize)
{
    if (!has || !pdwOutputBytes)
        return MMSYSERR_INVALHANDLE;
    int bDest = (fdwSize & ACM_STREAMSIZEF_DESTINATION) != 0;
    if (has->mp3)
    {
        uint64_t pcm = (uint64_t)has->src.nSamplesPerSec * BytesPerFrame(&has->dst), mp3 = has->src.nAvgBytesPerSec ? has->src.nAvgBytesPerSec : 1000;
        *pdwOutputBytes = bDest ? (uint32_t)(cbInput * mp3 / pcm) : (uint32_t)(cbInput * pcm / mp3 + 1152 * BytesPerFrame(&has->dst));
        return MMSYSERR_NOERROR;
    }
    uint32_t iIn = BytesPerFrame(bDest ? &has->dst : &has->src), iOut = BytesPerFrame(bDest ? &has->src : &has->dst);
    *pdwOutputBytes = cbInput / iIn * iOut;
    return *pdwOutputBytes ? MMSYSERR_NOERROR : ACMERR_NOTPOSSIBLE;
}

int acmStreamPrepareHeader(ACMSTREAM *has, ACMSTREAMHEADER *pash, uint32_t fdwPrepare)
{
    if (!has || !pash || !pash->pbSrc || !pash->pbDst)
        return MMSYSERR_INVALPARAM;
    pash->fdwStatus |= ACMSTREAMHEADER_STATUSF_PREPARED;
    return MMSYSERR_NOERROR;
}

int acmStreamUnprepareHeader(ACMSTREAM *has, ACMSTREAMHEADER *pash, uint32_t fdwUnprepare)
{
    if (!has || !pash)
        return MMSYSERR_INVALPARAM;
    pash->fdwStatus &= ~(ACMSTREAMHEADER_STATUSF_PREPARED | ACMSTREAMHEADER_STATUSF_DONE);
    return MMSYSERR_NOERROR;
}

int acmStreamReset(ACMSTREAM *has, uint32_t fdwReset)
{
    if (!has)
        return MMSYSERR_INVALHANDLE;
    return has->mp3 && mpg123_open_feed(has->mp3) != MPG123_OK ? MMSYSERR_ERROR : MMSYSERR_NOERROR;
}

/* Whole frames of the source, as many as the destination holds; an MP3 source is taken whole and
   decoded as far as the destination (and NAudio's frame buffer) allows, the rest kept for the next call. */
int acmStreamConvert(ACMSTREAM *has, ACMSTREAMHEADER *pash, uint32_t fdwConvert)
{
    if (!has || !pash || !(pash->fdwStatus & ACMSTREAMHEADER_STATUSF_PREPARED))
        return MMSYSERR_INVALPARAM;
    const WAVEFORMATEX *s = &has->src, *d = &has->dst;
    if (has->mp3)
    {
        if ((fdwConvert & ACM_STREAMCONVERTF_START) && mpg123_open_feed(has->mp3) != MPG123_OK)
            return MMSYSERR_ERROR;
        size_t cap = pash->cbDstLength, total = 0, done = 0;
        if (cap > MP3_MAX_SAMPLES_PER_CALL * BytesPerFrame(d))
            cap = MP3_MAX_SAMPLES_PER_CALL * BytesPerFrame(d);
        int r = mpg123_decode(has->mp3, pash->pbSrc, pash->cbSrcLength, pash->pbDst, cap, &done);
        for (total = done; total < cap && (r == MPG123_NEW_FORMAT || (r == MPG123_OK && done > 0)); total += done)
            r = mpg123_decode(has->mp3, NULL, 0, pash->pbDst + total, cap - total, &done);
        if (r == MPG123_ERR)
            return MMSYSERR_ERROR;
        pash->cbSrcLengthUsed = pash->cbSrcLength;
        pash->cbDstLengthUsed = (uint32_t)total;
    }
    else
    {
        uint32_t iSrcFrame = BytesPerFrame(s), iDstFrame = BytesPerFrame(d);
        uint32_t n = pash->cbSrcLength / iSrcFrame;
        if (n > pash->cbDstLength / iDstFrame)
            n = pash->cbDstLength / iDstFrame;
        for (uint32_t i = 0; i < n; i++)
        {
            const uint8_t *in = pash->pbSrc + i * iSrcFrame;
            uint8_t *out = pash->pbDst + i * iDstFrame;
            int32_t sum = 0;
            for (int c = 0; c < s->nChannels; c++)
            {
                int16_t v = s->wFormatTag == WAVE_FORMAT_ALAW ? AlawToLinear(in[c]) : (int16_t)(in[2 * c] | in[2 * c + 1] << 8);
                sum += v;
                if (d->nChannels == s->nChannels || c == s->nChannels - 1)
                {
                    if (d->nChannels != s->nChannels)
                        v = (int16_t)(sum / s->nChannels);
                    int o = d->nChannels == s->nChannels ? c : 0;
                    if (d->wFormatTag == WAVE_FORMAT_ALAW)
                        out[o] = LinearToAlaw(v);
                    else
                    {
                        out[2 * o] = (uint8_t)v;
                        out[2 * o + 1] = (uint8_t)(v >> 8);
                    }
                }
            }
        }
        pash->cbSrcLengthUsed = n * iSrcFrame;
        pash->cbDstLengthUsed = n * iDstFrame;
    }
    pash->fdwStatus |= ACMSTREAMHEADER_STATUSF_DONE;
    return MMSYSERR_NOERROR;
}

/* The 16-bit PCM format at the source's rate and channels: what A-law and MP3 decode to. */
int acmFormatSuggest(void *had, const WAVEFORMATEX *pwfxSrc, WAVEFORMATEX *pwfxDst, uint32_t cbwfxDst, uint32_t fdwSuggest)
{
    if (!pwfxSrc || !pwfxDst || cbwfxDst < 16)
        return MMSYSERR_INVALPARAM;
    if ((fdwSuggest & ACM_FORMATSUGGESTF_WFORMATTAG) && pwfxDst->wFormatTag != WAVE_FORMAT_PCM)
        return ACMERR_NOTPOSSIBLE;
    WAVEFORMATEX f = { WAVE_FORMAT_PCM, pwfxSrc->nChannels, pwfxSrc->nSamplesPerSec, 0, 0, 16, 0 };
    f.nBlockAlign = 2 * f.nChannels;
    f.nAvgBytesPerSec = f.nSamplesPerSec * f.nBlockAlign;
    if (!Possible(pwfxSrc, &f))
        return ACMERR_NOTPOSSIBLE;
    memcpy(pwfxDst, &f, cbwfxDst < sizeof(f) ? cbwfxDst : sizeof(f));
    return MMSYSERR_NOERROR;
}
