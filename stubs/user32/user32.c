/* Stand-in for the two functions of Windows' user32.dll that STPT 3 declares for closing Excel
 * (FindWindowA and GetWindowThreadProcessId). There are no Windows windows here, so no window is
 * ever found: FindWindowA returns 0 and GetWindowThreadProcessId gives process id 0. Mono loads
 * this as libuser32.so from beside the assemblies. */
#include <stdint.h>

int FindWindowA(const char *class_name, const char *window_name)
{
    (void)class_name;
    (void)window_name;
    return 0;
}

int GetWindowThreadProcessId(intptr_t window, int *process_id)
{
    (void)window;
    if (process_id)
        *process_id = 0;
    return 0;
}
