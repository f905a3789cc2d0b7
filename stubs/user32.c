/* Stand-in for the Windows hotkey and volume host (user32.dll): RegisterHotKey, UnregisterHotKey
 * and SendMessageA, with the signatures of Form1's Declare lines. It registers no key with any
 * system and changes no real mixer: each call only writes one line to the file that USER32_LOG
 * names, or to stderr. stubs/env.sh builds it into libuser32.so. */
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>

static void say(const char *format, ...)
{
    const char *name = getenv("USER32_LOG");
    FILE *out = name ? fopen(name, "a") : NULL;
    va_list args;

    va_start(args, format);
    vfprintf(out ? out : stderr, format, args);
    va_end(args);
    if (out)
        fclose(out);
}

int RegisterHotKey(intptr_t hwnd, int id, int modifiers, int vk)
{
    say("RegisterHotKey id=%d modifiers=%d key=%d\n", id, modifiers, vk);
    return 1;
}

int UnregisterHotKey(intptr_t hwnd, int id)
{
    say("UnregisterHotKey id=%d\n", id);
    return 1;
}

int SendMessageA(int hwnd, int msg, int wparam, int lparam)
{
    static const char *commands[] = { "mute", "volume down", "volume up" };
    int command = (lparam >> 16) & 0xFFF;

    if (msg == 0x319 && command >= 8 && command <= 10)
        say("SendMessageA WM_APPCOMMAND %s\n", commands[command - 8]);
    else
        say("SendMessageA msg=%d wParam=%d lParam=%d\n", msg, wparam, lparam);
    return 0;
}
