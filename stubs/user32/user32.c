/* Stand-in for Windows' user32.dll: the one call the export makes. The Excel stand-in gives its
   process id as its window handle, so the handle's owner is that process. */
#include <stdint.h>

int GetWindowThreadProcessId(intptr_t hWnd, int *lpdwProcessId)
{
    if (lpdwProcessId)
        *lpdwProcessId = (int) hWnd;
    return (int) hWnd;
}
