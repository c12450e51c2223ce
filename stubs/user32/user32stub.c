/* Stand-in for user32.dll's GetAsyncKeyState (Windows), for Mono on Linux.
   Mapped by <dllmap dll="user32.dll" target="libuser32stub.so"/> in the program's .config.
   Answers from the X server's keyboard state for VK_SNAPSHOT, VK_F12 and VK_F6.
   Build: gcc -shared -fPIC -o libuser32stub.so user32stub.c -lX11 */
#include <X11/Xlib.h>
#include <X11/keysym.h>

static Display *dpy;
static int tried;

short GetAsyncKeyState(int vKey)
{
    KeySym sym;
    KeyCode code;
    char keys[32];

    switch (vKey) {
    case 0x2C: sym = XK_Print; break;   /* VK_SNAPSHOT */
    case 0x7B: sym = XK_F12; break;     /* VK_F12 */
    case 0x75: sym = XK_F6; break;      /* VK_F6 */
    default: return 0;
    }
    if (!tried) {
        tried = 1;
        dpy = XOpenDisplay(NULL);
    }
    if (!dpy)
        return 0;
    code = XKeysymToKeycode(dpy, sym);
    if (code == 0)
        return 0;
    XQueryKeymap(dpy, keys);
    if (keys[code / 8] & (1 << (code % 8)))
        return (short)0x8000;
    return 0;
}
