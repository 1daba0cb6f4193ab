/* Stand-in for the one Kernel32 function the program declares (GetTickCount in
   src/frmSolitaire.vb). Mono finds libKernel32.so beside the exe; the build compiles it.
   Milliseconds from CLOCK_MONOTONIC, cut to 32 bits as the Windows call is. */
#include <stdint.h>
#include <time.h>

int32_t GetTickCount(void)
{
    struct timespec ts;
    clock_gettime(CLOCK_MONOTONIC, &ts);
    return (int32_t)(uint32_t)((uint64_t)ts.tv_sec * 1000u + (uint64_t)ts.tv_nsec / 1000000u);
}
