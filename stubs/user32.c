/*
 * Stand-in for Windows' user32.dll, which Mono does not have: only HideCaret, which
 * frmURLDCode calls when a read-only box gets the focus. Mono draws its own caret, so this only
 * reports success. Mono finds it as libuser32.so on LD_LIBRARY_PATH (README.md).
 */
int HideCaret(void *hwnd)
{
    (void)hwnd;
    return 1;
}
