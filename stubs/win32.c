/*
 * Stand-in for the few Windows user32.dll and kernel32.dll functions that SmartCapsLock's
 * NativeMethods declares, so that the program runs under Mono on X11. It is built twice, into
 * libuser32.so and libkernel32.so, which Mono finds through LD_LIBRARY_PATH. It is not Windows:
 * its low-level hook sees only the keys that keybd_event injects, and its key states are those
 * that keybd_event has set.
 */
#include <X11/Xlib.h>
#include <X11/extensions/Xfixes.h>
#include <pthread.h>
#include <stdint.h>
#include <stdlib.h>
#include <string.h>

#define WM_KEYDOWN 0x100
#define WM_KEYUP 0x101
#define WM_CLIPBOARDUPDATE 0x31D
#define KEYEVENTF_KEYUP 0x2
#define LLKHF_INJECTED 0x10
#define LLKHF_UP 0x80

typedef intptr_t (*HOOKPROC)(int nCode, intptr_t wParam, intptr_t lParam);

typedef struct {
    uint32_t vkCode, scanCode, flags, time;
    uintptr_t dwExtraInfo;
} KBDLLHOOKSTRUCT;

static HOOKPROC hook;
static unsigned char keys_down[256];

intptr_t SetWindowsHookExW(int idHook, HOOKPROC proc, intptr_t hMod, uint32_t threadId)
{
    hook = proc;
    return 1;
}

int UnhookWindowsHookEx(intptr_t hhk)
{
    hook = NULL;
    return 1;
}

intptr_t CallNextHookEx(intptr_t hhk, int nCode, intptr_t wParam, intptr_t lParam)
{
    return 0;
}

void keybd_event(unsigned char vk, unsigned char scan, uint32_t flags, uintptr_t extra)
{
    int up = (flags & KEYEVENTF_KEYUP) != 0;
    KBDLLHOOKSTRUCT info = {vk, scan, LLKHF_INJECTED | (up ? LLKHF_UP : 0), 0, extra};
    if (hook)
        hook(0, up ? WM_KEYUP : WM_KEYDOWN, (intptr_t)&info);
    keys_down[vk] = !up;
}

short GetKeyState(int vk)
{
    return keys_down[vk & 0xFF] ? (short)0xFF80 : 0;
}

intptr_t GetModuleHandleW(const void *name)
{
    return 1;
}

/* Each listener has a display connection of its own, on which a thread watches the CLIPBOARD
   selection and posts WM_CLIPBOARDUPDATE to the window through Mono's X11 message loop. */
struct listener {
    Display *dpy;
    Window hwnd;
    int event_base;
};

static void *watch_clipboard(void *arg)
{
    struct listener *l = arg;
    Atom post = XInternAtom(l->dpy, "_SWF_PostMessageAtom", False);
    XEvent ev;
    for (;;) {
        XNextEvent(l->dpy, &ev);
        if (ev.type != l->event_base + XFixesSelectionNotify)
            continue;
        memset(&ev, 0, sizeof ev);
        ev.xclient.type = ClientMessage;
        ev.xclient.window = l->hwnd;
        ev.xclient.message_type = post;
        ev.xclient.format = 32;
        ev.xclient.data.l[0] = (long)l->hwnd;
        ev.xclient.data.l[1] = WM_CLIPBOARDUPDATE;
        XSendEvent(l->dpy, l->hwnd, False, NoEventMask, &ev);
        XFlush(l->dpy);
    }
    return NULL;
}

int AddClipboardFormatListener(intptr_t hwnd)
{
    struct listener *l = malloc(sizeof *l);
    int error_base;
    pthread_t thread;
    l->hwnd = (Window)hwnd;
    l->dpy = XOpenDisplay(NULL);
    if (!l->dpy || !XFixesQueryExtension(l->dpy, &l->event_base, &error_base)) {
        if (l->dpy)
            XCloseDisplay(l->dpy);
        free(l);
        return 0;
    }
    XFixesSelectSelectionInput(l->dpy, DefaultRootWindow(l->dpy),
                               XInternAtom(l->dpy, "CLIPBOARD", False),
                               XFixesSetSelectionOwnerNotifyMask);
    return pthread_create(&thread, NULL, watch_clipboard, l) == 0;
}
