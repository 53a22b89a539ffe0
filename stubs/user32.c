/* STAND-IN for ShowWindow of Windows' user32.dll, which RDPControl calls through DllImport on
 * every tab switch (TerminalVisibility) and which Mono cannot find here. Built as libuser32.so
 * beside the program (RDPControl.vbproj does it with gcc), where Mono looks for "user32".
 * Mono shows and hides its own windows, so this only keeps each window's shown or hidden state
 * and answers as Windows does: nonzero when the window was visible before the call. */
#define MAX_WINDOWS 1024
#define SW_HIDE 0

static void *windows[MAX_WINDOWS];
static int hidden[MAX_WINDOWS];
static int count;

int ShowWindow(void *hwnd, int nCmdShow)
{
    int i = 0, was_visible;
    while (i < count && windows[i] != hwnd)
        i++;
    if (i == count) {
        if (count == MAX_WINDOWS)
            return 1;
        windows[count++] = hwnd;
        hidden[i] = 0;
    }
    was_visible = !hidden[i];
    hidden[i] = (nCmdShow == SW_HIDE);
    return was_visible;
}
