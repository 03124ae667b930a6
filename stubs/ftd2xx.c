/*
 * Stand-in for FTDI's D2XX driver (FTD2XX.DLL) with one Enttec DMX USB Pro widget behind it, for
 * machines that have neither. It answers CommPortCon's calls as the widget would: the serial
 * number request (label 10) and the parameters request (label 3) get their replies, a DMX frame
 * (label 6) gets none. Each message is logged as "label L length N" to the file named by the
 * environment variable FTD2XX_LOG, when it is set. With FTD2XX_REPLY_DELAY set to a number of
 * milliseconds, a reply reaches the read queue only that long after its request, as it does
 * behind the chip's latency timer.
 *
 * Mono hands a VB String buffer over as UTF-8, up to its first zero character, so a DMX frame
 * arrives as its header alone (the zero start code cuts it): this stand-in never sees channel
 * values. Replies are written in UTF-8 too, so a byte of 0x80 or more takes two bytes.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>
#include <time.h>

#define FT_OK 0
#define FT_INVALID_HANDLE 1
#define FT_LIST_NUMBER_ONLY 0x80000000u
#define FT_OPEN_BY_SERIAL_NUMBER 1
#define WIDGET_HANDLE 1

static int opened;
static unsigned char queue[64];
static int queued;
static double ready_at; /* when the queued reply can be read, in ms of the monotonic clock */

static double now_ms(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec * 1000.0 + t.tv_nsec / 1e6;
}

static int readable(void)
{
    return now_ms() >= ready_at ? queued : 0;
}

static void queue_byte(unsigned char b)
{
    if (b < 0x80) {
        queue[queued++] = b;
    } else {
        queue[queued++] = 0xC0 | (b >> 6);
        queue[queued++] = 0x80 | (b & 0x3F);
    }
}

static void reply(unsigned char label, const unsigned char *data, int length)
{
    queue_byte(0x7E);
    queue_byte(label);
    queue_byte(length & 0xFF);
    queue_byte(length >> 8);
    for (int i = 0; i < length; i++)
        queue_byte(data[i]);
    queue_byte(0xE7);
    const char *delay = getenv("FTD2XX_REPLY_DELAY");
    ready_at = now_ms() + (delay ? atof(delay) : 0);
}

int FT_ListDevices(void *arg1, char *arg2, unsigned int flags)
{
    if (flags & FT_LIST_NUMBER_ONLY) {
        *(int *)arg1 = 1;
        return FT_OK;
    }
    if ((int)(intptr_t)arg1 != 0)
        return 2; /* FT_DEVICE_NOT_FOUND */
    strcpy(arg2, (flags & FT_OPEN_BY_SERIAL_NUMBER) ? "STANDIN1" : "DMX USB PRO");
    return FT_OK;
}

int FT_OpenEx(const char *description, int flags, int *handle)
{
    opened = 1;
    queued = 0;
    *handle = WIDGET_HANDLE;
    return FT_OK;
}

static int check(int handle)
{
    return (opened && handle == WIDGET_HANDLE) ? FT_OK : FT_INVALID_HANDLE;
}

int FT_Close(int handle)
{
    int status = check(handle);
    opened = 0;
    return status;
}

int FT_ResetDevice(int handle) { return check(handle); }
int FT_SetBaudRate(int handle, int baud) { return check(handle); }
int FT_SetDataCharacteristics(int handle, int bits, int stop, int parity) { return check(handle); }
int FT_SetFlowControl(int handle, int flow, int xon, int xoff) { return check(handle); }
int FT_SetRts(int handle) { return check(handle); }
int FT_SetDtr(int handle) { return check(handle); }
int FT_SetTimeouts(int handle, int readTimeout, int writeTimeout) { return check(handle); }
int FT_SetLatencyTimer(int handle, int latency) { return check(handle); }

int FT_Purge(int handle, int mask)
{
    if (mask & 1)
        queued = 0;
    return check(handle);
}

int FT_Write(int handle, const char *buffer, int size, int *written)
{
    static const unsigned char serial[] = {0x78, 0x56, 0x34, 0x12};
    /* firmware low, firmware high, break time, mark after break, refresh rate */
    static const unsigned char params[] = {44, 1, 9, 1, 40};
    const unsigned char *msg = (const unsigned char *)buffer;
    int seen = strnlen(buffer, size);
    int label, length;

    if (check(handle) != FT_OK)
        return FT_INVALID_HANDLE;
    if (seen < 2 || msg[0] != 0x7E)
        return 4; /* FT_IO_ERROR */
    label = msg[1];
    length = (seen > 2 ? msg[2] : 0) | (seen > 3 ? msg[3] << 8 : 0);

    const char *log = getenv("FTD2XX_LOG");
    FILE *f = log ? fopen(log, "a") : NULL;
    if (f) {
        fprintf(f, "label %d length %d\n", label, length);
        fclose(f);
    }

    if (label == 10)
        reply(10, serial, sizeof serial);
    else if (label == 3)
        reply(3, params, sizeof params);
    *written = size;
    return FT_OK;
}

int FT_GetQueueStatus(int handle, int *rxBytes)
{
    *rxBytes = readable();
    return check(handle);
}

int FT_Read(int handle, char *buffer, int size, int *returned)
{
    int n = size < readable() ? size : readable();

    if (check(handle) != FT_OK)
        return FT_INVALID_HANDLE;
    memcpy(buffer, queue, n);
    memmove(queue, queue + n, queued - n);
    queued -= n;
    *returned = n;
    return FT_OK;
}
