/* Stand-in for user32's hot-key calls, which Mono lacks: RegisterHotKey and UnregisterHotKey.
   Mono delivers no WM_HOTKEY, so there is nothing to register with; both keep a table of the
   ids registered per window and answer as user32 does (nonzero on success). */
#include <stdint.h>

#define MAX_KEYS 64
static struct { intptr_t hwnd; int id; int used; } keys[MAX_KEYS];

static int find(intptr_t hwnd, int id)
{
    for (int i = 0; i < MAX_KEYS; i++)
        if (keys[i].used && keys[i].hwnd == hwnd && keys[i].id == id) return i;
    return -1;
}

int RegisterHotKey(intptr_t hwnd, int id, int modifiers, int vk)
{
    (void)modifiers; (void)vk;
    if (find(hwnd, id) >= 0) return 0;
    for (int i = 0; i < MAX_KEYS; i++)
        if (!keys[i].used) { keys[i].hwnd = hwnd; keys[i].id = id; keys[i].used = 1; return 1; }
    return 0;
}

int UnregisterHotKey(intptr_t hwnd, int id)
{
    int i = find(hwnd, id);
    if (i < 0) return 0;
    keys[i].used = 0;
    return 1;
}
