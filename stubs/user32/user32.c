/*
 * Stand-in for user32.dll, which Mono does not have: the two calls UnitProperties makes to find
 * the list item under the mouse for the tooltip of its add-luck and status drop-downs
 * (cbAddLucks_DrawItem, cbExtendedAddLuck_DrawItem). It finds no window under the mouse, and a
 * message sent to no window answers LB_ERR (-1), so no tooltip is shown and the items still draw.
 * Built as libuser32.so beside the program (see src/EnumaElishLibs.vbproj).
 */
#include <stdint.h>

typedef struct { int32_t x, y; } POINT;

void *WindowFromPoint(POINT point)
{
    return 0;
}

int32_t SendMessage(void *hWnd, int32_t msg, int32_t wParam, int32_t lParam)
{
    return -1;
}
