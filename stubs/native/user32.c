/* Stands in for user32.dll's GetAsyncKeyState under Mono (libuser32.so, placed beside each program's exe).
 * VB: Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As Keys) As Short
 * -> short GetAsyncKeyState(int vKey). Answers from the X server's key state on $DISPLAY:
 * 0x8000 while the key is down, 0 otherwise (also 0 with no display or a key it does not know). */
#include <X11/Xlib.h>
#include <X11/keysym.h>

static const struct { int vk; KeySym sym; } keymap[] = {
    { 0x1B, XK_Escape },        /* Keys.Escape */
    { 0x72, XK_F3 },            /* Keys.F3 */
    { 0x6B, XK_KP_Add },        /* Keys.Add (keypad +) */
    { 0x6D, XK_KP_Subtract },   /* Keys.Subtract (keypad -) */
    { 0xBB, XK_equal },         /* Keys.Oemplus (the =/+ key) */
    { 0xBD, XK_minus },         /* Keys.OemMinus */
};

short GetAsyncKeyState(int vKey)
{
    static Display *dpy;
    static int tried;
    char keys[32];
    KeyCode code = 0;
    unsigned i;

    if (!tried) {
        tried = 1;
        dpy = XOpenDisplay(NULL);
    }
    if (!dpy)
        return 0;
    for (i = 0; i < sizeof keymap / sizeof keymap[0]; i++)
        if (keymap[i].vk == vKey)
            code = XKeysymToKeycode(dpy, keymap[i].sym);
    if (!code)
        return 0;
    XQueryKeymap(dpy, keys);
    return (keys[code / 8] & (1 << (code % 8))) ? (short)0x8000 : 0;
}
