/* Stand-in for the system-menu functions of Windows' user32.dll, which can't be had here.
 * Each window's system menu is a list of the standard items (Restore, Move, Size, Minimize,
 * Maximize, a separator, Close), kept by its count; the menu handle is the window handle. */
#include <stdint.h>

#define MF_BYPOSITION 0x400
#define STANDARD_ITEMS 7
#define MAX_WINDOWS 64

static intptr_t windows[MAX_WINDOWS];
static int counts[MAX_WINDOWS];

static int find(intptr_t hwnd, int add)
{
    for (int i = 0; i < MAX_WINDOWS; i++) {
        if (windows[i] == hwnd) return i;
        if (windows[i] == 0 && add) {
            windows[i] = hwnd;
            counts[i] = STANDARD_ITEMS;
            return i;
        }
    }
    return -1;
}

intptr_t GetSystemMenu(intptr_t hwnd, int bRevert)
{
    int i = find(hwnd, 1);
    if (i < 0) return 0;
    if (bRevert) {
        counts[i] = STANDARD_ITEMS;
        return 0;
    }
    return hwnd;
}

int GetMenuItemCount(intptr_t hMenu)
{
    int i = find(hMenu, 0);
    return i < 0 ? -1 : counts[i];
}

int RemoveMenu(intptr_t hMenu, int nPosition, int wFlags)
{
    int i = find(hMenu, 0);
    if (i < 0 || !(wFlags & MF_BYPOSITION) || nPosition < 0 || nPosition >= counts[i]) return 0;
    counts[i]--;
    return 1;
}

intptr_t DrawMenuBar(intptr_t hwnd)
{
    return 1;
}
