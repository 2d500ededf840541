/* Stand-in for Windows' user32.dll: only GetWindowThreadProcessId, which the upload calls to find the
   Excel process from its window handle. The Excel stand-in gives its process id as the handle, so the
   handle is answered as the process id. Built into libuser32.so beside the exe. */
#include <stdint.h>

int GetWindowThreadProcessId(intptr_t hWnd, int *lpdwProcessId)
{
    if (lpdwProcessId)
        *lpdwProcessId = (int)hWnd;
    return (int)hWnd;
}
