/* Stand-in for user32's hot-key calls, which Mono lacks: RegisterHotKey and UnregisterHotKey.
   Mono delivers no WM_HOTKEY, so there is nothing to register with; both keep a table of the
   hot keys registered (window, id, modifiers, key) and answer as user32 does: nonzero on
   success, zero for an id the window holds already or a key that another id holds. */
#include <stdint.h>

#define MAX_KEYS 64
static struct { intptr_t hwnd; int id; int modifiers; int vk; int used; } keys[MAX_KEYS];

static int find(intptr_t hwnd, int id)
{
    for (int i = 0; i < MAX_KEYS; i++)
        if (keys[i].used && keys[i].hwnd == hwnd && keys[i].id == id) return i;
    return -1;
}

int RegisterHotKey(intptr_t hwnd, int id, int modifiers, int vk)
{
    if (find(hwnd, id) >= 0) return 0;
    for (int i = 0; i < MAX_KEYS; i++)
        if (keys[i].used && keys[i].modifiers == modifiers && keys[i].vk == vk) return 0;
    for (int i = 0; i < MAX_KEYS; i++)
        if (!keys[i].used) {
            keys[i].hwnd = hwnd; keys[i].id = id; keys[i].modifiers = modifiers; keys[i].vk = vk;
            keys[i].used = 1;
            return 1;
        }
    return 0;
}

int UnregisterHotKey(intptr_t hwnd, int id)
{
    int i = find(hwnd, id);
    if (i < 0) return 0;
    keys[i].used = 0;
    return 1;
}
