/* Stand-in for the Windows user32.dll, for running under Mono on Linux: only GetAsyncKeyState,
   as ProcessMemoryReaderApi declares it. It asks the X display named by DISPLAY which keys are
   held (XQueryKeymap). The function keys F1 to F24 are mapped from their Windows key codes; any
   other key reads as not held. */
#include <X11/Xlib.h>
#include <X11/keysym.h>

#define VK_F1 0x70
#define VK_F24 0x87

/* The high bit is set while the key is held. */
short GetAsyncKeyState(int key)
{
    static Display *display;
    char keys[32];
    KeyCode code;
    if (key < VK_F1 || key > VK_F24)
        return 0;
    if (!display && !(display = XOpenDisplay(NULL)))
        return 0;
    code = XKeysymToKeycode(display, XK_F1 + (key - VK_F1));
    XQueryKeymap(display, keys);
    return code && (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
}
