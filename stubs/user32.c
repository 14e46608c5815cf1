/* Stand-in for user32.dll, the Windows user interface library: GetAsyncKeyState and
 * GetSystemMetrics only. Key states are those of the X display in $DISPLAY. */
#include <X11/Xlib.h>
#include <X11/keysym.h>

static Display *display;

/* the X keys that stand for a Windows virtual-key code; at most two */
static int keysyms_of(int vkey, KeySym *keysyms)
{
    if (vkey >= 'A' && vkey <= 'Z') { keysyms[0] = XK_a + (vkey - 'A'); return 1; }
    if (vkey >= '0' && vkey <= '9') { keysyms[0] = XK_0 + (vkey - '0'); return 1; }
    switch (vkey) {
    case 0x10: keysyms[0] = XK_Shift_L; keysyms[1] = XK_Shift_R; return 2;     /* VK_SHIFT */
    case 0x11: keysyms[0] = XK_Control_L; keysyms[1] = XK_Control_R; return 2; /* VK_CONTROL */
    case 0x12: keysyms[0] = XK_Alt_L; keysyms[1] = XK_Alt_R; return 2;         /* VK_MENU */
    }
    return 0;
}

/* the high bit is set while the key is down */
short GetAsyncKeyState(int vkey)
{
    KeySym keysyms[2];
    char keys[32];
    int count = keysyms_of(vkey, keysyms);

    if (count == 0)
        return 0;
    if (display == NULL && (display = XOpenDisplay(NULL)) == NULL)
        return 0;
    XQueryKeymap(display, keys);
    for (int i = 0; i < count; i++) {
        KeyCode code = XKeysymToKeycode(display, keysyms[i]);
        if (code != 0 && (keys[code / 8] & (1 << (code % 8))))
            return (short)0x8000;
    }
    return 0;
}

/* the sizes of the window parts the code asks for, as Mono's Windows Forms draws them */
int GetSystemMetrics(int index)
{
    switch (index) {
    case 4:  return 19; /* SM_CYCAPTION */
    case 15: return 19; /* SM_CYMENU */
    case 32: return 4;  /* SM_CXFRAME */
    }
    return 0;
}
