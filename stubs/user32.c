/* Stand-in for Windows' user32.dll keyboard polling, built as libuser32.so.
 * GetAsyncKeyState answers from the X display (DISPLAY): the mouse buttons
 * (VK_LBUTTON 1, VK_RBUTTON 2, VK_MBUTTON 4) and the Escape key (VK_ESCAPE 27),
 * the keys that the programs poll. A pressed key gives 0x8000, any other 0.
 * Build: gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c -lX11 */
#include <X11/Xlib.h>
#include <X11/keysym.h>

short GetAsyncKeyState(int vKey)
{
    static Display *display;
    if (display == NULL && (display = XOpenDisplay(NULL)) == NULL)
        return 0;

    if (vKey == 1 || vKey == 2 || vKey == 4) {
        Window root, child;
        int rootX, rootY, winX, winY;
        unsigned int mask;
        unsigned int button = vKey == 1 ? Button1Mask : vKey == 2 ? Button3Mask : Button2Mask;
        XQueryPointer(display, DefaultRootWindow(display), &root, &child, &rootX, &rootY, &winX, &winY, &mask);
        return (mask & button) ? (short)0x8000 : 0;
    }
    if (vKey == 27) {
        char keys[32];
        KeyCode code = XKeysymToKeycode(display, XK_Escape);
        XQueryKeymap(display, keys);
        return (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
    }
    return 0;
}
