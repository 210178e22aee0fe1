/* Stand-in for the Windows CE kernel's CoreDll.dll: GetSystemTime and SetSystemTime (UTC), as
 * modDateTime declares them. SetSystemTime keeps the difference from this machine's UTC clock in
 * memory; GetSystemTime reports the clock plus that difference. This machine's clock is never
 * changed. Built as libCoreDll.so beside ProofOfDelivery.exe. */
#define _DEFAULT_SOURCE
#include <stdint.h>
#include <sys/time.h>
#include <time.h>

typedef struct {
    uint16_t wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds;
} SYSTEMTIME;

static long long offset_ms;

static long long clock_ms(void)
{
    struct timeval tv;
    gettimeofday(&tv, NULL);
    return (long long)tv.tv_sec * 1000 + tv.tv_usec / 1000;
}

unsigned int GetSystemTime(SYSTEMTIME *st)
{
    long long ms = clock_ms() + offset_ms;
    time_t secs = (time_t)(ms / 1000);
    struct tm tm;
    gmtime_r(&secs, &tm);
    st->wYear = tm.tm_year + 1900;
    st->wMonth = tm.tm_mon + 1;
    st->wDayOfWeek = tm.tm_wday;
    st->wDay = tm.tm_mday;
    st->wHour = tm.tm_hour;
    st->wMinute = tm.tm_min;
    st->wSecond = tm.tm_sec;
    st->wMilliseconds = ms % 1000;
    return 1;
}

unsigned int SetSystemTime(const SYSTEMTIME *st)
{
    struct tm tm = {0};
    tm.tm_year = st->wYear - 1900;
    tm.tm_mon = st->wMonth - 1;
    tm.tm_mday = st->wDay;
    tm.tm_hour = st->wHour;
    tm.tm_min = st->wMinute;
    tm.tm_sec = st->wSecond;
    offset_ms = (long long)timegm(&tm) * 1000 + st->wMilliseconds - clock_ms();
    return 1;
}
