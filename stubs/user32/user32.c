/* Stand-in for the three user32 entry points that the player calls (see README).
   Mono has no user32; it loads this libuser32.so from beside the exe instead.
   There is no window manager to ask, so the calls do what they can without one. */
#include <stdint.h>

static intptr_t foreground;

/* The animation itself is the window manager's: the window just shows or hides as asked. */
int AnimateWindow(intptr_t hWnd, int dwTime, int dwFlags) { return hWnd != 0; }

intptr_t GetForegroundWindow(void) { return foreground; }

int SetForegroundWindow(intptr_t hWnd) { foreground = hWnd; return hWnd != 0; }
