/*
 * Stand-in for Windows' kernel32, off Windows: only the two performance-counter functions that
 * cTime declares, so that Ping can time its echoes. The counter is the monotonic clock in
 * nanoseconds, so the frequency is 10^9 ticks per second. Built as libkernel32.so.
 */
#include <stdint.h>
#include <time.h>

int QueryPerformanceCounter(int64_t *count)
{
    struct timespec now;
    if (clock_gettime(CLOCK_MONOTONIC, &now) != 0)
        return 0;
    *count = (int64_t)now.tv_sec * 1000000000 + now.tv_nsec;
    return 1;
}

int QueryPerformanceFrequency(int64_t *frequency)
{
    *frequency = 1000000000;
    return 1;
}
