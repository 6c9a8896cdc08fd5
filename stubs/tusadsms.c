/* Stand-in for the 16-channel USB AD converter unit and its driver library TUSADSMS.DLL.
 * No unit is attached to these machines: one simulated unit answers at ID 0, and every
 * channel c carries a triangle wave from -5 V to +5 V and back, period 100 x (c + 1) samples,
 * taken on the wall clock. Only the entry points that src/USBADSMS.vb's callers use are here,
 * written from those callers. Built as libTUSADSMS.DLL.so, the name Mono looks up for
 * Lib "TUSADSMS.DLL". Return codes are those that ADSMS_ETC.ErrDisp names. */
#include <stdint.h>
#include <time.h>

#pragma pack(push, 1)
typedef struct { /* USBADSMS.adsms_setting, byte for byte */
    uint8_t ChLen;
    uint8_t ChPattern[16];
    uint8_t ChPatternRange[16];
    uint8_t TriggerType;
    int16_t TriggerLevel;
    uint8_t TriggerCh;
    uint8_t ClockSel;
    uint8_t Unused[2];
    int32_t SamplingClock;
    int32_t PreTriggerLen;
    int32_t TotalLen;
} adsms_setting;
#pragma pack(pop)

static int opened;
static uint8_t status; /* 0 stopped, 1 waiting for the trigger, 2 sampling */
static uint8_t overflow;
static adsms_setting set;
static int64_t start_us, period_us;
static int64_t scanned;             /* samples already checked against the trigger */
static int64_t read_pos, stored_end; /* the unread samples are read_pos to stored_end - 1 */

static int64_t now_us(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return ts.tv_sec * 1000000LL + ts.tv_nsec / 1000;
}

/* The samples the clock has taken since the start. */
static int64_t taken(void)
{
    return (now_us() - start_us) / period_us;
}

/* Sample n of channel ch through range code range, as ADSMS_ETC.RawToVolt reads it back. */
static int sample(int64_t n, int ch, int range)
{
    static const double span[14] = {20, 10, 5, 2, 1, 0.5, 0.2, 10, 5, 2.5, 1, 0.5, 0.25, 0.1};
    int64_t half = 50 * (ch + 1), phase = n % (2 * half);
    double v = phase < half ? -5 + 10.0 * phase / half : 5 - 10.0 * (phase - half) / half;
    double low = range < 7 ? -span[range] / 2 : 0;
    double count = (v - low) / span[range] * 4096;
    return count < 0 ? 0 : count > 4095 ? 4095 : (int)count;
}

static void fire(int64_t at)
{
    status = 2;
    read_pos = stored_end = at > set.PreTriggerLen ? at - set.PreTriggerLen : 0;
}

static int trigger_range(void)
{
    for (int k = 0; k < set.ChLen; k++)
        if (set.ChPattern[k] == set.TriggerCh) return set.ChPatternRange[k];
    return 0;
}

/* Brings the unit up to the present: checks the analog trigger and stores new samples. */
static void update(void)
{
    int64_t n = taken();
    if (status == 1 && set.TriggerType >= 4) {
        int range = trigger_range(), level = set.TriggerLevel;
        for (; status == 1 && scanned < n; scanned++) {
            int now = sample(scanned, set.TriggerCh, range);
            int before = scanned > 0 ? sample(scanned - 1, set.TriggerCh, range) : now;
            if ((set.TriggerType == 4 && before < level && now >= level) ||
                (set.TriggerType == 5 && before > level && now <= level) ||
                (set.TriggerType == 6 && now >= level) ||
                (set.TriggerType == 7 && now <= level))
                fire(scanned);
        }
    }
    if (status == 2 && !overflow) {
        stored_end = n;
        if (stored_end - read_pos > set.TotalLen) {
            overflow = 1;
            stored_end = read_pos + set.TotalLen;
        }
    }
}

short Tusbadsms_Device_Open(short id)
{
    if (id > 15) return 1;
    if (id != 0) return 6;
    if (opened) return 3;
    opened = 1;
    return 0;
}

void Tusbadsms_Device_Close(short id)
{
    if (id == 0) opened = status = 0;
}

short Tusbadsms_Sample_Start(short id, const adsms_setting *s)
{
    if (id != 0 || !opened) return 7;
    if (status != 0) return 11;
    if (s->ChLen == 0 || s->ChLen > 16 || s->TriggerType < 1 || s->TriggerType > 7 ||
        s->TriggerCh > 15 ||
        (s->ClockSel == 0 && (s->SamplingClock < 10 || s->SamplingClock > 16777215)))
        return 8;
    for (int k = 0; k < s->ChLen; k++)
        if (s->ChPattern[k] > 15 || s->ChPatternRange[k] > 13) return 8;
    set = *s;
    period_us = set.ClockSel == 0 ? set.SamplingClock : 100;
    start_us = now_us();
    scanned = read_pos = stored_end = 0;
    overflow = 0;
    status = 1;
    if (set.TriggerType == 2 || set.TriggerType == 3) fire(0);
    return 0;
}

short Tusbadsms_Status_Read(short id, uint8_t *st, uint8_t *ovf, int32_t *leng)
{
    if (id != 0 || !opened) return 7;
    update();
    *st = status;
    *ovf = overflow;
    *leng = (int32_t)(stored_end - read_pos);
    return 0;
}

short Tusbadsms_Memory_Read(short id, int16_t *data, int32_t *leng)
{
    if (id != 0 || !opened) return 7;
    update();
    int64_t n = stored_end - read_pos < *leng ? stored_end - read_pos : *leng;
    for (int k = 0; k < set.ChLen; k++)
        for (int64_t i = 0; i < n; i++)
            data[k * n + i] = (int16_t)sample(read_pos + i, set.ChPattern[k], set.ChPatternRange[k]);
    read_pos += n;
    *leng = (int32_t)n;
    return 0;
}

short Tusbadsms_Sampling_Trigger(short id)
{
    if (id != 0 || !opened) return 7;
    if (status != 1 || set.TriggerType != 1) return 8;
    fire(taken());
    return 0;
}

short Tusbadsms_Sampling_Stop(short id)
{
    if (id != 0 || !opened) return 7;
    status = 0;
    return 0;
}
