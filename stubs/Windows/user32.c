/* Stands in for Windows' user32 and kernel32 (as libuser32.so, found by Mono for "user32",
 * "user32.dll" and, through the link libkernel32.so, "kernel32"): one foreground window with a
 * rectangle, a text and a caret at the text's end; the low-level keyboard hook that was set; the
 * state of the keys that were delivered. Only the functions that AutoTextMe declares, plus the
 * StandIn_ functions through which the launcher (and tests) type keys and read the text, and
 * tests close the window and see whether input is still attached to its thread. */
#include <stdint.h>
#include <unistd.h>
#include <sys/syscall.h>

#define WINDOW ((intptr_t)0x100)
#define THREAD 4242
typedef struct { int vk, scan, flags, time; intptr_t extra; } KBDLLHOOKSTRUCT;
typedef intptr_t (*HOOKPROC)(int code, intptr_t wparam, KBDLLHOOKSTRUCT *key);
typedef struct { int left, top, right, bottom; } RECT;
typedef struct { int x, y; } POINT;
typedef struct { unsigned size, flags; intptr_t active, focus, capture, menu, movesize, caret; RECT rccaret; } GUITHREADINFO;
typedef struct { unsigned length, flags, show; POINT min, max; RECT normal; } WINDOWPLACEMENT;

static const RECT window = {100, 100, 900, 700};
static intptr_t foreground = WINDOW;
static HOOKPROC hook;
static void (*paste)(void);
static unsigned char keys[256];            /* bit 0x80: down; bit 1: toggled (Caps Lock) */
static uint16_t text[65536];
static int length;
static struct { int vk, up, flags; } queue[256];  /* keys sent by the program, not yet delivered */
static int queued;
static int attached, closed;                /* this thread's input attached to the window's; the window closed */

/* The caret's place in the window: 8 px a character, 16 px a line. */
static POINT caret(void) {
    POINT p = {4, 4};
    for (int i = 0; i < length; i++) if (text[i] == '\n') { p.x = 4; p.y += 16; } else p.x += 8;
    return p;
}

static void put(int c) { if (length < 65535) text[length++] = c; }

/* One key, down or up, through the hook; a key down that the hook passes on goes into the text. */
static void deliver(int vk, int up, int flags, int scan) {
    KBDLLHOOKSTRUCT key = {vk, scan, flags | (up ? 0x80 : 0), 0, 0};
    if (up) keys[vk] &= ~0x80; else keys[vk] = (keys[vk] | 0x80) ^ (vk == 0x14 && !(keys[vk] & 0x80));
    if ((hook && hook(0, up ? 0x101 : 0x100, &key)) || up) return;
    if (vk == 8) { if (length) length--; }
    else if (vk == 'V' && keys[0x11] & 0x80) { if (paste) paste(); }
    else if (vk >= 'A' && vk <= 'Z') put(vk + (((keys[0x10] >> 7) ^ keys[0x14]) & 1 ? 0 : 32));
    else if ((vk >= '0' && vk <= '9') || vk == ' ') put(vk);
    else if (vk == 0x0D) put('\n');
    else if (vk == 0xE7) put(scan);
}

/* A key from the keyboard, then the keys that the program sent meanwhile, as Windows queues them. */
static void key(int vk, int up, int scan) {
    deliver(vk, up, 0, scan);
    for (int i = 0; i < queued; i++) deliver(queue[i].vk, queue[i].up, queue[i].flags, 0);
    queued = 0;
}

void StandIn_Press(int vk) { key(vk, 0, 0); key(vk, 1, 0); }

/* A character: a letter with Shift as its case and Caps Lock need, a digit or space as its key,
 * any other character as a VK_PACKET key with the character in place of the scan code. */
void StandIn_Type(int c) {
    int lower = c >= 'a' && c <= 'z', letter = lower || (c >= 'A' && c <= 'Z');
    int shift = letter && lower == (keys[0x14] & 1);
    if (!letter && !(c >= '0' && c <= '9') && c != ' ') { key(0xE7, 0, c); key(0xE7, 1, c); return; }
    if (shift) key(0x10, 0, 0);
    StandIn_Press(lower ? c - 32 : c);
    if (shift) key(0x10, 1, 0);
}

void StandIn_SetPaste(void (*fn)(void)) { paste = fn; }
void StandIn_Paste(const uint16_t *s) { for (; *s; s++) if (*s != '\r') put(*s); }
const uint16_t *StandIn_Text(void) { text[length] = 0; return text; }
int StandIn_Attached(void) { return attached; }
/* The window closes (1) or is back (0): the desktop has the foreground meanwhile. */
void StandIn_Close(int c) { closed = c; foreground = c ? 0x10 : WINDOW; }

intptr_t SetWindowsHookExA(int id, HOOKPROC fn, intptr_t module, int thread) { return id == 13 ? (hook = fn, 1) : 0; }
int UnhookWindowsHookEx(intptr_t h) { hook = 0; return 1; }
intptr_t CallNextHookEx(intptr_t h, int code, intptr_t wparam, KBDLLHOOKSTRUCT *key) { return 0; }
short GetKeyState(int vk) { return (short)(keys[vk & 255] & 0x80 ? 0xFF80 : 0) | (keys[vk & 255] & 1); }
short GetAsyncKeyState(int vk) { return keys[vk & 255] & 0x80 ? (short)0x8000 : 0; }
void keybd_event(unsigned char vk, unsigned char scan, unsigned flags, uintptr_t extra) {
    if (queued < 256) { queue[queued].vk = vk; queue[queued].up = flags & 2; queue[queued++].flags = 0x10; }
}
intptr_t GetForegroundWindow(void) { return foreground; }
int SetForegroundWindow(intptr_t h) { if (closed && h == WINDOW) return 0; foreground = h; return 1; }
intptr_t GetDesktopWindow(void) { return 0x10; }
int GetWindowRect(intptr_t h, RECT *r) { if (h != WINDOW) return 0; *r = window; return 1; }
int ClientToScreen(intptr_t h, POINT *p) { if (h != WINDOW) return 0; p->x += window.left; p->y += window.top; return 1; }
int GetWindowPlacement(intptr_t h, WINDOWPLACEMENT *p) { if (h != WINDOW) return 0; p->show = 1; p->normal = window; return 1; }
int GetSystemMetrics(int index) { return index == 32 ? 4 : 0; }
int SetWindowPos(intptr_t h, intptr_t after, int x, int y, int cx, int cy, int flags) { return 1; }
intptr_t SendMessageA(intptr_t h, unsigned msg, intptr_t wparam, intptr_t lparam) { return 0; }
int GetWindowThreadProcessId(intptr_t h, int *process) { return h == WINDOW ? THREAD : 0; }
int GetGUIThreadInfo(unsigned thread, GUITHREADINFO *info) {
    if (thread != THREAD) return 0;
    POINT p = caret();
    info->active = info->focus = info->caret = WINDOW;
    info->rccaret = (RECT){p.x, p.y, p.x + 1, p.y + 16};
    return 1;
}
int AttachThreadInput(unsigned from, unsigned to, int attach) { return to == THREAD && (attached = attach, 1); }
int GetCaretPos(POINT *p) { *p = caret(); return 1; }
int GetCurrentThreadId(void) { return (int)syscall(SYS_gettid); }
