/* Stand-in for Windows' user32 (see README.md): only GetAsyncKeyState, read from the X keyboard of $DISPLAY.
   Built as libuser32.so beside the program, where Mono looks for DllImport("user32"). */
#include <X11/Xlib.h>
#include <X11/keysym.h>

static Display *display;

/* Windows virtual-key code -> X keysym; 0 for a key that no caller asks about. */
static KeySym keysym_of(int vkey)
{
    return vkey == 13 ? XK_Return : 0;
}

/* The high bit is set while the key is held, as on Windows. */
short GetAsyncKeyState(int vkey)
{
    char keys[32];
    KeySym sym = keysym_of(vkey);
    KeyCode code;
    if (sym == 0 || (display == NULL && (display = XOpenDisplay(NULL)) == NULL))
        return 0;
    code = XKeysymToKeycode(display, sym);
    XQueryKeymap(display, keys);
    return (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
}
