/*
 * Stand-in for user32's HideCaret, the one user32 function the program declares (src/frmMain.vb).
 * Mono's text boxes draw their own caret and have no Win32 one to hide, so it only answers success,
 * as user32 does. Built as libuser32.so, which Mono loads for DllImport("user32").
 */
int HideCaret(int hwnd)
{
    (void)hwnd;
    return 1;
}
