/* Stands in for Windows' user32.dll on other systems: presses nothing, and records each call as one
   line on standard output and in /tmp/user32.log. */
#include <stdio.h>

static void record(const char *function, unsigned long a, unsigned long b)
{
    FILE *log = fopen("/tmp/user32.log", "a");
    printf("%s 0x%lX 0x%lX\n", function, a, b);
    fflush(stdout);
    if (log) {
        fprintf(log, "%s 0x%lX 0x%lX\n", function, a, b);
        fclose(log);
    }
}

void keybd_event(unsigned char bVk, unsigned char bScan, unsigned int dwFlags, void *dwExtraInfo)
{
    record("keybd_event", bVk, dwFlags);
}

int SetForegroundWindow(void *hWnd)
{
    record("SetForegroundWindow", (unsigned long)hWnd, 0);
    return 1;
}

int ShowWindowAsync(void *hWnd, int nCmdShow)
{
    record("ShowWindowAsync", (unsigned long)hWnd, nCmdShow);
    return 1;
}
