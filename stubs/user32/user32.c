/*
 * Stand-in for two functions of Windows' user32, for running the program under Mono on X11.
 * Mono binds the program's Declare ... Lib "user32" to this library (libuser32.so beside
 * solveza.exe). SetWindowPos stands in for the window manager's z-order and reports success;
 * GetAsyncKeyState reports the real state of Shift and Ctrl from the X display.
 */
#include <X11/Xlib.h>
#include <X11/keysym.h>

int SetWindowPos(int hwnd, int insert_after, int x, int y, int cx, int cy, int flags)
{
    return 1;
}

static int key_down(Display *d, const char *keys, KeySym sym)
{
    KeyCode code = XKeysymToKeycode(d, sym);
    return code != 0 && (keys[code / 8] & (1 << (code % 8)));
}

/* Virtual-key codes as Windows numbers them: Shift 0x10, Control 0x11, left and right 0xA0 to 0xA3. */
short GetAsyncKeyState(int vkey)
{
    static Display *display;
    char keys[32];
    int down = 0;

    if (display == NULL && (display = XOpenDisplay(NULL)) == NULL)
        return 0;
    XQueryKeymap(display, keys);
    switch (vkey) {
    case 0x10: down = key_down(display, keys, XK_Shift_L) || key_down(display, keys, XK_Shift_R); break;
    case 0x11: down = key_down(display, keys, XK_Control_L) || key_down(display, keys, XK_Control_R); break;
    case 0xA0: down = key_down(display, keys, XK_Shift_L); break;
    case 0xA1: down = key_down(display, keys, XK_Shift_R); break;
    case 0xA2: down = key_down(display, keys, XK_Control_L); break;
    case 0xA3: down = key_down(display, keys, XK_Control_R); break;
    }
    return down ? (short)0x8000 : 0;
}
