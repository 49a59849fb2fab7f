/* Stand-in for the few Windows DLL functions (user32, kernel32) that the programs call.
 * Built with gcc into libwinapi.so and mapped by <dllmap> in each exe's .config under Mono.
 * user32: no Win32 windows exist on X, so window look-ups answer "none" and mouse capture is
 * a no-op; a test may name a fake "Error" dialog text in ZV_FAKE_ERROR_DIALOG.
 * kernel32: Get/WritePrivateProfileStringA do real INI-file reading and writing.
 * Shut-down (advapi32 token calls, user32 ExitWindowsEx): nothing acts on the machine; the request
 * is only recorded as a line "ExitWindowsEx <flags> <reason>" in the file named by ZV_SYSTEM_LOG
 * (else on stderr). */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static const char *fake_dialog(void) { return getenv("ZV_FAKE_ERROR_DIALOG"); }

int FindWindow(const char *cls, const char *title) {
    (void)cls;
    return (fake_dialog() && title && strcmp(title, "Error") == 0) ? 1 : 0;
}
int FindWindowA(const char *c, const char *t) { return FindWindow(c, t); }
void *GetDlgItem(void *hwnd, int id) { (void)id; return hwnd; }
int GetWindowTextLength(void *hwnd) { const char *m = fake_dialog(); return (hwnd && m) ? (int)strlen(m) : 0; }
int GetWindowTextLengthA(void *hwnd) { return GetWindowTextLength(hwnd); }
int GetWindowText(void *hwnd, char *buf, int max) {
    const char *m = fake_dialog();
    if (!hwnd || !m || max <= 0) { if (max > 0) buf[0] = 0; return 0; }
    strncpy(buf, m, max - 1); buf[max - 1] = 0;
    return (int)strlen(buf);
}
int GetWindowTextA(void *hwnd, char *buf, int max) { return GetWindowText(hwnd, buf, max); }
int ReleaseCapture(void) { return 1; }
int SendMessage(void *hwnd, int msg, int wparam, int lparam) { (void)hwnd; (void)msg; (void)wparam; (void)lparam; return 0; }
int SendMessageA(void *hwnd, int msg, int wparam, int lparam) { return SendMessage(hwnd, msg, wparam, lparam); }

/* ---- kernel32 INI files ---- */
/* Windows takes "\\" as a folder separator in a file name too. */
static const char *unix_path(const char *path) {
    static __thread char buf[4096];
    snprintf(buf, sizeof buf, "%s", path);
    for (char *c = buf; *c; c++) if (*c == '\\') *c = '/';
    return buf;
}
static char *read_all(const char *path) {
    FILE *f = fopen(unix_path(path), "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END); long n = ftell(f); fseek(f, 0, SEEK_SET);
    char *s = malloc(n + 1);
    n = (long)fread(s, 1, n, f); s[n] = 0; fclose(f);
    return s;
}
static void trim(char *s) {
    char *e = s + strlen(s);
    while (e > s && (e[-1] == ' ' || e[-1] == '\t' || e[-1] == '\r' || e[-1] == '\n')) *--e = 0;
    char *b = s; while (*b == ' ' || *b == '\t') b++;
    memmove(s, b, strlen(b) + 1);
}
/* Finds key in section; returns malloc'd value or NULL. */
static char *ini_find(const char *text, const char *sec, const char *key) {
    char line[4096]; int in = 0; const char *p = text;
    while (p && *p) {
        const char *nl = strchr(p, '\n'); size_t len = nl ? (size_t)(nl - p) : strlen(p);
        if (len >= sizeof line) len = sizeof line - 1;
        memcpy(line, p, len); line[len] = 0; trim(line);
        p = nl ? nl + 1 : NULL;
        if (line[0] == '[') { char *e = strchr(line, ']'); if (e) *e = 0; in = strcasecmp(line + 1, sec) == 0; continue; }
        if (!in) continue;
        char *eq = strchr(line, '='); if (!eq) continue;
        *eq = 0; trim(line);
        if (strcasecmp(line, key) == 0) { char *v = eq + 1; trim(v); return strdup(v); }
    }
    return NULL;
}
int GetPrivateProfileStringA(const char *sec, const char *key, const char *def, char *out, int size, const char *file) {
    if (size <= 0) return 0;
    char *text = file ? read_all(file) : NULL;
    char *v = (text && sec && key) ? ini_find(text, sec, key) : NULL;
    const char *src = v ? v : (def ? def : "");
    strncpy(out, src, size - 1); out[size - 1] = 0;
    free(v); free(text);
    return (int)strlen(out);
}
int WritePrivateProfileStringA(const char *sec, const char *key, const char *val, const char *file) {
    if (!sec || !file) return 0;
    char *text = read_all(file); if (!text) text = strdup("");
    size_t cap = strlen(text) + strlen(sec) + (key ? strlen(key) : 0) + (val ? strlen(val) : 0) + 16;
    char *res = malloc(cap); res[0] = 0;
    char line[4096]; int in = 0, found_sec = 0, done = 0; const char *p = text;
    while (*p) {
        const char *nl = strchr(p, '\n'); size_t len = nl ? (size_t)(nl - p + 1) : strlen(p);
        size_t cl = len < sizeof line ? len : sizeof line - 1;
        memcpy(line, p, cl); line[cl] = 0; trim(line);
        if (line[0] == '[') {
            if (in && !done && key && val) { strcat(res, key); strcat(res, "="); strcat(res, val); strcat(res, "\r\n"); done = 1; }
            char *e = strchr(line, ']'); if (e) *e = 0;
            in = strcasecmp(line + 1, sec) == 0; if (in) found_sec = 1;
            if (in && !key) { p += len; continue; }
        } else if (in) {
            if (!key) { p += len; continue; }
            char *eq = strchr(line, '=');
            if (eq) { *eq = 0; trim(line);
                if (strcasecmp(line, key) == 0) {
                    if (val && !done) { strcat(res, key); strcat(res, "="); strcat(res, val); strcat(res, "\r\n"); done = 1; }
                    p += len; continue; } }
        }
        strncat(res, p, len); p += len;
        if (!nl && len && res[strlen(res) - 1] != '\n') strcat(res, "\r\n");
    }
    if (!done && key && val) {
        if (!found_sec || !in) {
            res = realloc(res, strlen(res) + strlen(sec) + strlen(key) + strlen(val) + 16);
            if (!found_sec) { strcat(res, "["); strcat(res, sec); strcat(res, "]\r\n"); }
            else { /* section exists earlier but not last: append a new copy of the pair at its end */
                char hdr[512]; snprintf(hdr, sizeof hdr, "[%s]", sec);
                char *h = strstr(res, hdr); char *nx = h ? strstr(h + 1, "\n[") : NULL;
                if (nx) { size_t off = nx - res + 1; char *tail = strdup(res + off); res[off] = 0;
                    strcat(res, key); strcat(res, "="); strcat(res, val); strcat(res, "\r\n"); strcat(res, tail); free(tail); done = 1; }
            }
        }
        if (!done) { strcat(res, key); strcat(res, "="); strcat(res, val); strcat(res, "\r\n"); }
    }
    FILE *f = fopen(unix_path(file), "wb");
    if (!f) { free(res); free(text); return 0; }
    fputs(res, f); fclose(f); free(res); free(text);
    return 1;
}

/* ---- user32 windows and keys on X (libX11 loaded at run time) ----
 * HWND = X window id. WindowFromPoint: the topmost viewable top-level window at the point;
 * GetWindowRect: its bounds on the root window; GetAsyncKeyState: the key's state in the X
 * keymap (virtual-key codes of letters, digits, F1-F24, Ctrl, Alt, Shift). A window DC does not
 * exist on X, so GetWindowDC gives 0 and the repaint calls do nothing. */
#include <dlfcn.h>
typedef struct { int left, top, right, bottom; } RECT;
typedef struct { int x, y; } POINT;
typedef struct { int x, y, width, height, border_width, depth; void *visual; unsigned long root;
                 int class_, bit_gravity, win_gravity, backing_store; unsigned long planes, pixel;
                 int save_under; unsigned long colormap; int map_installed, map_state;
                 long all_masks, your_mask, dnp_mask; int override_redirect; void *screen; } XWinAttr;
static void *x11, *dpy;
static void *xf(const char *name) {
    if (!x11) x11 = dlopen("libX11.so.6", RTLD_LAZY);
    if (x11 && !dpy) { void *(*open)(const char *) = dlsym(x11, "XOpenDisplay"); dpy = open ? open(NULL) : NULL; }
    return dpy ? dlsym(x11, name) : NULL;
}
static int win_attr(unsigned long w, XWinAttr *a) {
    int (*get)(void *, unsigned long, XWinAttr *) = xf("XGetWindowAttributes");
    return get && get(dpy, w, a);
}
static unsigned long root_window(void) { unsigned long (*r)(void *) = xf("XDefaultRootWindow"); return r ? r(dpy) : 0; }
int GetWindowRect(unsigned long w, RECT *r) {
    XWinAttr a; unsigned long child; int x, y;
    int (*tr)(void *, unsigned long, unsigned long, int, int, int *, int *, unsigned long *) = xf("XTranslateCoordinates");
    if (!w || !tr || !win_attr(w, &a) || !tr(dpy, w, root_window(), 0, 0, &x, &y, &child)) return 0;
    r->left = x; r->top = y; r->right = x + a.width; r->bottom = y + a.height;
    return 1;
}
unsigned long WindowFromPoint(POINT p) {
    unsigned long root = root_window(), parent, *kids = NULL, found = 0; unsigned int n = 0;
    int (*tree)(void *, unsigned long, unsigned long *, unsigned long *, unsigned long **, unsigned int *) = xf("XQueryTree");
    if (!root || !tree || !tree(dpy, root, &root, &parent, &kids, &n)) return 0;
    for (int i = (int)n - 1; i >= 0 && !found; i--) {
        XWinAttr a;
        if (win_attr(kids[i], &a) && a.map_state == 2 /* IsViewable */ &&
            p.x >= a.x && p.y >= a.y && p.x < a.x + a.width && p.y < a.y + a.height) found = kids[i];
    }
    if (kids) { int (*fr)(void *) = xf("XFree"); fr(kids); }
    return found;
}
short GetAsyncKeyState(int vk) {
    unsigned long sym = 0;
    if (vk >= 0x70 && vk <= 0x87) sym = 0xFFBE + (vk - 0x70);          /* F1.. */
    else if ((vk >= '0' && vk <= '9') || (vk >= 'A' && vk <= 'Z')) sym = vk + (vk >= 'A' ? 32 : 0);
    else if (vk == 0x11) sym = 0xFFE3; else if (vk == 0x12) sym = 0xFFE9; else if (vk == 0x10) sym = 0xFFE1;
    unsigned char (*code)(void *, unsigned long) = xf("XKeysymToKeycode");
    int (*keymap)(void *, char *) = xf("XQueryKeymap");
    char keys[32];
    if (!sym || !code || !keymap) return 0;
    unsigned char k = code(dpy, sym);
    keymap(dpy, keys);
    return (keys[k / 8] & (1 << (k % 8))) ? (short)0x8000 : 0;
}
void *GetWindowDC(void *hwnd) { (void)hwnd; return 0; }
int ReleaseDC(void *hwnd, void *hdc) { (void)hwnd; (void)hdc; return 1; }
int InvalidateRect(void *hwnd, void *rect, int erase) { (void)hwnd; (void)rect; (void)erase; return 1; }
int UpdateWindow(void *hwnd) { (void)hwnd; return 1; }
int RedrawWindow(void *hwnd, void *rect, void *rgn, unsigned int flags) { (void)hwnd; (void)rect; (void)rgn; (void)flags; return 1; }

/* ---- gdi32/user32 window regions: a region is a list of rectangles; SetWindowRgn gives the
 * top-level X window that shape (X Shape extension, libXext), so what lies outside it shows through. */
typedef struct { short x, y; unsigned short width, height; } XRect;
typedef struct { int n; RECT r[64]; } RGN;
void *CreateRectRgn(int l, int t, int r, int b) {
    RGN *g = calloc(1, sizeof(RGN));
    if (r > l && b > t) { g->n = 1; g->r[0] = (RECT){l, t, r, b}; }
    return g;
}
static void rgn_add(RGN *g, int l, int t, int r, int b) { if (r > l && b > t && g->n < 64) g->r[g->n++] = (RECT){l, t, r, b}; }
/* RGN_OR = 2, RGN_DIFF = 4 */
int CombineRgn(RGN *dest, RGN *a, RGN *b, int mode) {
    RGN out = *a;
    if (mode == 2) for (int i = 0; i < b->n; i++) rgn_add(&out, b->r[i].left, b->r[i].top, b->r[i].right, b->r[i].bottom);
    if (mode == 4) for (int j = 0; j < b->n; j++) {
        RGN cut = { 0 }; RECT s = b->r[j];
        for (int i = 0; i < out.n; i++) {
            RECT o = out.r[i];
            if (s.left >= o.right || s.right <= o.left || s.top >= o.bottom || s.bottom <= o.top) { rgn_add(&cut, o.left, o.top, o.right, o.bottom); continue; }
            int t = s.top > o.top ? s.top : o.top, bt = s.bottom < o.bottom ? s.bottom : o.bottom;
            rgn_add(&cut, o.left, o.top, o.right, t);
            rgn_add(&cut, o.left, bt, o.right, o.bottom);
            rgn_add(&cut, o.left, t, s.left, bt);
            rgn_add(&cut, s.right, t, o.right, bt);
        }
        out = cut;
    }
    *dest = out;
    return out.n ? 3 : 1;
}
int DeleteObject(void *obj) { free(obj); return 1; }
int SetWindowRgn(unsigned long w, RGN *g, int redraw) {
    static void *xext;
    unsigned long root = root_window(), parent = 0, r, *kids; unsigned int n;
    int (*tree)(void *, unsigned long, unsigned long *, unsigned long *, unsigned long **, unsigned int *) = xf("XQueryTree");
    int (*fr)(void *) = xf("XFree"); int (*flush)(void *) = xf("XFlush");
    if (!xext) xext = dlopen("libXext.so.6", RTLD_LAZY);
    void (*shape)(void *, unsigned long, int, int, int, XRect *, int, int, int) = xext ? dlsym(xext, "XShapeCombineRectangles") : NULL;
    if (!shape || !tree || !w) return 0;
    while (tree(dpy, w, &r, &parent, &kids, &n)) { if (kids) fr(kids); if (!parent || parent == root) break; w = parent; }
    XRect x[64];
    for (int i = 0; i < g->n; i++) x[i] = (XRect){ (short)g->r[i].left, (short)g->r[i].top, (unsigned short)(g->r[i].right - g->r[i].left), (unsigned short)(g->r[i].bottom - g->r[i].top) };
    shape(dpy, w, 0 /* ShapeBounding */, 0, 0, x, g->n, 0 /* ShapeSet */, 0 /* Unsorted */);
    flush(dpy);
    (void)redraw;
    free(g);
    return 1;
}

/* Window-class styles (the drop shadow that Tools.Shadow takes off) do not exist on X. */
int GetClassLongA(void *hwnd, int index) { (void)hwnd; (void)index; return 0; }
int SetClassLongA(void *hwnd, int index, int value) { (void)hwnd; (void)index; (void)value; return 0; }

/* ---- shut-down request: recorded only ---- */
void *GetCurrentProcess(void) { return (void *)-1; }
int OpenProcessToken(void *proc, int access, void **token) { (void)proc; (void)access; *token = (void *)1; return 1; }
int LookupPrivilegeValue(const char *host, const char *name, long long *luid) { (void)host; (void)name; *luid = 0; return 1; }
int AdjustTokenPrivileges(void *t, int d, void *n, int l, void *p, void *r) { (void)t; (void)d; (void)n; (void)l; (void)p; (void)r; return 1; }
int ExitWindowsEx(int flags, int reason) {
    const char *log = getenv("ZV_SYSTEM_LOG");
    FILE *f = log ? fopen(log, "a") : stderr;
    if (!f) return 0;
    fprintf(f, "ExitWindowsEx %d %d\n", flags, reason);
    if (f != stderr) fclose(f);
    return 1;
}
