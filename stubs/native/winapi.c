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
