/*
 * Stand-in for the Windows DLLs user32 (FindWindow, SendMessage, PostMessage) and wininet
 * (InternetGetConnectedState), the only members the programs call. Window messages between
 * processes belong to the Windows host and are not rebuilt: no window is ever found, nothing is
 * sent or posted, and the machine is offline. Mono maps user32.dll and wininet.dll to this library
 * through the <dllmap> entries of zenleTro's App.config (libuser32stub.so, built with gcc by
 * ZenleTro.vbproj); Mono finds each entry point under its plain name.
 */
#include <stdint.h>

typedef void *HWND;

HWND FindWindow(const void *className, const void *windowName) { return 0; }

intptr_t SendMessage(HWND hWnd, uint32_t msg, intptr_t wParam, intptr_t lParam) { return 0; }

intptr_t PostMessage(HWND hWnd, uint32_t msg, intptr_t wParam, intptr_t lParam) { return 0; }

/* Offline: no connection flags, FALSE. */
int32_t InternetGetConnectedState(int32_t *flags, int32_t reserved)
{
    if (flags) *flags = 0;
    return 0;
}
