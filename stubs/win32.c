/* Stand-in for the Windows DLLs dwmapi.dll and user32.dll, which can't be had under Mono on Linux.
   Built twice, as libdwmapi.so and libuser32.so; holds only the six functions that Form1 declares.
   Each call writes one line with its name and arguments to stderr. There is no DWM under X11, so
   composition is reported off; the window manager, not this stand-in, moves and shows windows. */
#include <stdint.h>
#include <stdio.h>

typedef struct { int32_t left, right, top, bottom; } Margins;

int32_t DwmExtendFrameIntoClientArea(void *hwnd, const Margins *m)
{
    fprintf(stderr, "DwmExtendFrameIntoClientArea(%p, %d, %d, %d, %d)\n", hwnd, m->left, m->right, m->top, m->bottom);
    return 0;
}

void DwmIsCompositionEnabled(int32_t *enabled)
{
    *enabled = 0;
    fprintf(stderr, "DwmIsCompositionEnabled() = 0\n");
}

int32_t SendMessageA(int32_t hwnd, int32_t msg, int32_t wparam, int32_t lparam)
{
    fprintf(stderr, "SendMessageA(%#x, %#x, %d, %d)\n", hwnd, msg, wparam, lparam);
    return 0;
}

void ReleaseCapture(void)
{
    fprintf(stderr, "ReleaseCapture()\n");
}

int32_t GetSystemMenu(void *hwnd, int32_t revert)
{
    fprintf(stderr, "GetSystemMenu(%p, %d)\n", hwnd, revert);
    return 0;
}

int32_t TrackPopupMenu(void *menu, int32_t flags, int32_t x, int32_t y, int32_t reserved, void *hwnd, int32_t rect)
{
    fprintf(stderr, "TrackPopupMenu(%p, %d, %d, %d, %d, %p, %d)\n", menu, flags, x, y, reserved, hwnd, rect);
    return 0;
}
