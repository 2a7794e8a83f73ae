/*
 * Stand-in for Windows' User32.dll, which Mono lacks: the three ListView messages that PrintForm
 * sends through SendMessage. It keeps the image index of each (window, item, subitem) cell, so
 * ListView_GetSubItemImageIndex reads back what ListView_SetSubItemImageIndex stored, and the
 * extended style of each window. Built by src/Arquivo.vbproj as libUser32.so beside Arquivo.exe.
 */
#include <stdint.h>
#include <stdlib.h>

#define LVM_GETITEMA 0x1005
#define LVM_SETITEMA 0x1006
#define LVM_SETEXTENDEDLISTVIEWSTYLE 0x1036
#define LVM_GETITEMW 0x104B
#define LVM_SETITEMW 0x104C
#define LVIF_IMAGE 0x2

typedef struct {
    int32_t mask, iItem, iSubItem, state, stateMask;
    void *pszText;
    int32_t cchTextMax, iImage;
    intptr_t lParam;
    int32_t iIndent;
} LVITEM;

typedef struct Cell {
    intptr_t hwnd;
    int32_t item, subitem, image;
    struct Cell *next;
} Cell;

#define BUCKETS 65536
static Cell *cells[BUCKETS];
static intptr_t style_hwnd[64];
static int32_t style_value[64];

static unsigned bucket(intptr_t hwnd, int32_t item, int32_t subitem)
{
    return ((unsigned)hwnd * 31u + (unsigned)item * 131u + (unsigned)subitem) % BUCKETS;
}

static Cell *find(intptr_t hwnd, int32_t item, int32_t subitem)
{
    Cell *c = cells[bucket(hwnd, item, subitem)];
    while (c && !(c->hwnd == hwnd && c->item == item && c->subitem == subitem))
        c = c->next;
    return c;
}

/* TreeList sets the style right after it clears the list, so the window's old cells go too. */
static void forget(intptr_t hwnd)
{
    for (int b = 0; b < BUCKETS; b++) {
        Cell **p = &cells[b];
        while (*p) {
            if ((*p)->hwnd == hwnd) {
                Cell *gone = *p;
                *p = gone->next;
                free(gone);
            } else {
                p = &(*p)->next;
            }
        }
    }
}

static int32_t set_style(intptr_t hwnd, int32_t mask, int32_t style)
{
    int i = 0;
    while (i < 63 && style_hwnd[i] && style_hwnd[i] != hwnd)
        i++;
    int32_t old = style_hwnd[i] == hwnd ? style_value[i] : 0;
    style_hwnd[i] = hwnd;
    style_value[i] = mask ? (old & ~mask) | (style & mask) : style;
    forget(hwnd);
    return old;
}

intptr_t SendMessage(intptr_t hwnd, int32_t msg, intptr_t wParam, intptr_t lParam)
{
    LVITEM *lvi = (LVITEM *)lParam;
    Cell *c;
    switch (msg) {
    case LVM_SETEXTENDEDLISTVIEWSTYLE:
        return set_style(hwnd, (int32_t)wParam, (int32_t)lParam);
    case LVM_SETITEMA:
    case LVM_SETITEMW:
        if (!(lvi->mask & LVIF_IMAGE))
            return 1;
        c = find(hwnd, lvi->iItem, lvi->iSubItem);
        if (!c) {
            unsigned b = bucket(hwnd, lvi->iItem, lvi->iSubItem);
            c = malloc(sizeof(Cell));
            if (!c)
                return 0;
            c->hwnd = hwnd;
            c->item = lvi->iItem;
            c->subitem = lvi->iSubItem;
            c->next = cells[b];
            cells[b] = c;
        }
        c->image = lvi->iImage;
        return 1;
    case LVM_GETITEMA:
    case LVM_GETITEMW:
        c = find(hwnd, lvi->iItem, lvi->iSubItem);
        if (!c)
            return 0;
        lvi->iImage = c->image;
        return 1;
    }
    return 0;
}
