/* Stand-in for imm32.dll, the Windows input method manager. There is no input method here:
 * each window gets its own input context, which keeps its open status, its composition and
 * result strings and its composition window. ImmSetCompositionStringW and ImmNotifyIME are how
 * an input method (or a test) composes and finishes. */
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define GCS_COMPSTR 0x0008
#define GCS_RESULTSTR 0x0800
#define SCS_SETSTR 0x0009
#define NI_COMPOSITIONSTR 0x0015
#define CPS_COMPLETE 0x0001
#define IMM_ERROR_GENERAL (-2)

typedef struct { uint32_t dwStyle; int32_t x, y; int32_t left, top, right, bottom; } COMPOSITIONFORM;

typedef struct {
    int open;
    uint16_t composition[256];
    uint32_t composition_bytes;
    uint16_t result[256];
    uint32_t result_bytes;
    COMPOSITIONFORM form;
    int form_set;
} CONTEXT;

typedef struct window {
    void *hwnd;
    CONTEXT *context;
    struct window *next;
} WINDOW;

static WINDOW *windows;

/* a window seen for the first time gets its own context, as Windows gives every window one */
static WINDOW *window_of(void *hwnd)
{
    WINDOW *w;
    for (w = windows; w != NULL; w = w->next)
        if (w->hwnd == hwnd)
            return w;
    w = calloc(1, sizeof(WINDOW));
    w->hwnd = hwnd;
    w->context = calloc(1, sizeof(CONTEXT));
    w->next = windows;
    windows = w;
    return w;
}

CONTEXT *ImmGetContext(void *hwnd)
{
    return window_of(hwnd)->context;
}

int ImmReleaseContext(void *hwnd, CONTEXT *context)
{
    return 1;
}

/* returns the context associated before; NULL leaves the window without one */
CONTEXT *ImmAssociateContext(void *hwnd, CONTEXT *context)
{
    WINDOW *w = window_of(hwnd);
    CONTEXT *old = w->context;
    w->context = context;
    return old;
}

int ImmGetOpenStatus(CONTEXT *context)
{
    return context != NULL && context->open;
}

/* closing drops the composition in progress */
int ImmSetOpenStatus(CONTEXT *context, int open)
{
    if (context == NULL)
        return 0;
    context->open = open != 0;
    if (!open)
        context->composition_bytes = 0;
    return 1;
}

/* with a zero size, the bytes needed; else the bytes copied */
int ImmGetCompositionStringW(CONTEXT *context, uint32_t index, void *buffer, uint32_t size)
{
    uint16_t *text;
    uint32_t bytes;

    if (context == NULL)
        return IMM_ERROR_GENERAL;
    if (index == GCS_COMPSTR) {
        text = context->composition;
        bytes = context->composition_bytes;
    } else if (index == GCS_RESULTSTR) {
        text = context->result;
        bytes = context->result_bytes;
    } else {
        return IMM_ERROR_GENERAL;
    }
    if (size == 0)
        return bytes;
    if (bytes > size)
        bytes = size;
    memcpy(buffer, text, bytes);
    return bytes;
}

int ImmSetCompositionStringW(CONTEXT *context, uint32_t index, const void *text, uint32_t bytes,
                             const void *reading, uint32_t reading_bytes)
{
    if (context == NULL || index != SCS_SETSTR || bytes > sizeof(context->composition))
        return 0;
    memcpy(context->composition, text, bytes);
    context->composition_bytes = bytes;
    return 1;
}

/* completing turns the composition into the result string */
int ImmNotifyIME(CONTEXT *context, uint32_t action, uint32_t index, uint32_t value)
{
    if (context == NULL || action != NI_COMPOSITIONSTR || index != CPS_COMPLETE)
        return 0;
    memcpy(context->result, context->composition, context->composition_bytes);
    context->result_bytes = context->composition_bytes;
    context->composition_bytes = 0;
    return 1;
}

int ImmSetCompositionWindow(CONTEXT *context, const COMPOSITIONFORM *form)
{
    if (context == NULL)
        return 0;
    context->form = *form;
    context->form_set = 1;
    return 1;
}

/* fails until a composition window has been set */
int ImmGetCompositionWindow(CONTEXT *context, COMPOSITIONFORM *form)
{
    if (context == NULL || !context->form_set)
        return 0;
    *form = context->form;
    return 1;
}
