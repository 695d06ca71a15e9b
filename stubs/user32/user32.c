/* Stand-in for the Windows user32.dll, for running the program under Mono on X11.
 * Mono loads it as libuser32.so. It exports only what the program calls:
 * GetAsyncKeyState, answered from the X server's real keyboard state (XQueryKeymap).
 * Build: gcc -shared -fPIC -o libuser32.so user32.c -lX11 */
#include <X11/Xlib.h>
#include <X11/keysym.h>

#define VK_CONTROL 17

static Display *display;

static int key_down(const char keys[32], KeySym sym)
{
    KeyCode code = XKeysymToKeycode(display, sym);
    return code != 0 && (keys[code / 8] & (1 << (code % 8)));
}

/* High bit (0x8000) set while the key is down, 0 otherwise. */
short GetAsyncKeyState(int vkey)
{
    char keys[32];
    if (display == NULL && (display = XOpenDisplay(NULL)) == NULL)
        return 0;
    XQueryKeymap(display, keys);
    if (vkey == VK_CONTROL && (key_down(keys, XK_Control_L) || key_down(keys, XK_Control_R)))
        return (short)0x8000;
    return 0;
}
