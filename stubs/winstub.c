/*
 * REPLACEMENT for the Windows DLLs kernel32 and user32, which are not on this machine.
 * It does the real work on Linux for the entry points that the programs' Declare lines call:
 *   kernel32: GetPrivateProfileStringA, GetPrivateProfileSectionNamesA, GetPrivateProfileSectionA,
 *             WritePrivateProfileStringA (INI files, Windows' rules)
 *   user32:   GetWindowTextA, SendMessageA (on the X display that Mono's forms use)
 * Mono loads it through the dllmap in stubs/winstub.config. Build: see README.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <stdint.h>
#include <X11/Xlib.h>
#include <X11/Xutil.h>

/* ---------- INI files ---------- */

/*
 * Mono hands a Declare's string to native code as a UTF-8 buffer and reads it back with as many
 * bytes as the string had characters, which cuts a multi-byte character in two. Once a string
 * argument has been used, its bytes above 127 are turned into '?' so that the read-back stays
 * whole; the programs do not use these arguments after the call.
 */
static void done_with(const char *s) {
    if (s) for (char *c = (char *)s; *c; c++) if ((unsigned char)*c > 127) *c = '?';
}

typedef struct { char **line; int n; } Lines;

static char *unixpath(const char *p) {
    char *s = strdup(p);
    for (char *c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

static char *trim(char *s) {
    while (*s && isspace((unsigned char)*s)) s++;
    char *e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

static Lines load(const char *file) {
    Lines l = {NULL, 0};
    char *path = unixpath(file);
    FILE *f = fopen(path, "rb");
    free(path);
    if (!f) return l;
    char buf[8192];
    while (fgets(buf, sizeof buf, f)) {
        buf[strcspn(buf, "\r\n")] = 0;
        l.line = realloc(l.line, sizeof(char *) * (l.n + 1));
        l.line[l.n++] = strdup(buf);
    }
    fclose(f);
    return l;
}

static void release(Lines *l) {
    for (int i = 0; i < l->n; i++) free(l->line[i]);
    free(l->line);
}

/* The section name of a line "[name]", copied into out; 0 when the line is no section. */
static int section_of(const char *line, char *out, size_t size) {
    char tmp[8192];
    snprintf(tmp, sizeof tmp, "%s", line);
    char *s = trim(tmp);
    if (*s != '[') return 0;
    char *e = strchr(s, ']');
    if (!e) return 0;
    *e = 0;
    snprintf(out, size, "%s", trim(s + 1));
    return 1;
}

/* The key of a line "key=value" into key and its value into val; 0 for other lines. */
static int key_of(const char *line, char *key, char *val, size_t size) {
    char tmp[8192];
    snprintf(tmp, sizeof tmp, "%s", line);
    char *s = trim(tmp);
    if (*s == ';' || *s == '[') return 0;
    char *eq = strchr(s, '=');
    if (!eq) return 0;
    *eq = 0;
    snprintf(key, size, "%s", trim(s));
    char *v = trim(eq + 1);
    size_t n = strlen(v);
    if (n >= 2 && (v[0] == '"' || v[0] == '\'') && v[n - 1] == v[0]) { v[n - 1] = 0; v++; }
    snprintf(val, size, "%s", v);
    return 1;
}

/* Copies a list of names, each NUL-ended, with a final NUL; Windows returns size - 2 when cut. */
static int copy_list(char **names, int n, char *buf, int size) {
    int pos = 0;
    if (size < 2) { if (size > 0) buf[0] = 0; return 0; }
    for (int i = 0; i < n; i++) {
        int len = (int)strlen(names[i]);
        if (pos + len + 1 > size - 1) {
            int room = size - 1 - pos - 1;
            if (room > 0) { memcpy(buf + pos, names[i], room); pos += room; }
            buf[pos++] = 0; buf[pos] = 0;
            return size - 2;
        }
        memcpy(buf + pos, names[i], len + 1);
        pos += len + 1;
    }
    buf[pos] = 0;
    return pos;
}

static int copy_string(const char *s, char *buf, int size) {
    if (size <= 0) return 0;
    int len = (int)strlen(s);
    if (len > size - 1) len = size - 1;
    memcpy(buf, s, len);
    buf[len] = 0;
    return len;
}

/* Section names (app NULL), or the keys of one section, as "key=value" lines when values is set,
 * each NUL-ended, with a final NUL. */
static int list_lines(const char *app, int values, char *buf, int size, const char *file) {
    Lines l = load(file);
    char name[8192], k[8192], v[8192], **list = NULL;
    int n = 0, in = 0;
    for (int i = 0; i < l.n; i++) {
        char *item = NULL;
        if (section_of(l.line[i], name, sizeof name)) {
            in = app && strcasecmp(name, app) == 0;
            if (!app) item = strdup(name);
        } else if (in && key_of(l.line[i], k, v, sizeof k)) {
            item = malloc(strlen(k) + strlen(v) + 2);
            sprintf(item, values ? "%s=%s" : "%s", k, v);
        }
        if (item) { list = realloc(list, sizeof(char *) * (n + 1)); list[n++] = item; }
    }
    int ret = copy_list(list, n, buf, size);
    for (int i = 0; i < n; i++) free(list[i]);
    free(list);
    release(&l);
    return ret;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *buf, int size, const char *file) {
    int ret = -1;
    if (!app || !key) ret = list_lines(app, 0, buf, size, file);
    else {
        Lines l = load(file);
        char name[8192], k[8192], v[8192];
        int in = 0;
        for (int i = 0; i < l.n && ret < 0; i++) {
            if (section_of(l.line[i], name, sizeof name)) in = strcasecmp(name, app) == 0;
            else if (in && key_of(l.line[i], k, v, sizeof k) && strcasecmp(k, key) == 0) ret = copy_string(v, buf, size);
        }
        release(&l);
    }
    if (ret < 0) {
        char d[8192];
        snprintf(d, sizeof d, "%s", def ? def : "");
        size_t dl = strlen(d);
        while (dl > 0 && d[dl - 1] == ' ') d[--dl] = 0;
        ret = copy_string(d, buf, size);
    }
    done_with(app); done_with(key); done_with(def); done_with(file);
    return ret;
}

int GetPrivateProfileSectionNamesA(char *buf, int size, const char *file) {
    int ret = list_lines(NULL, 1, buf, size, file);
    done_with(file);
    return ret;
}

int GetPrivateProfileSectionA(const char *app, char *buf, int size, const char *file) {
    int ret = app ? list_lines(app, 1, buf, size, file) : 0;
    done_with(app); done_with(file);
    return ret;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file) {
    if (!app) return 0;
    Lines l = load(file);
    char name[8192], k[8192], v[8192];
    int start = -1, end = l.n, found = -1;
    for (int i = 0; i < l.n; i++) {
        if (section_of(l.line[i], name, sizeof name)) {
            if (start >= 0) { end = i; break; }
            if (strcasecmp(name, app) == 0) start = i;
        } else if (start >= 0 && key && key_of(l.line[i], k, v, sizeof k) && strcasecmp(k, key) == 0) {
            found = i;
        }
    }
    char *path = unixpath(file);
    FILE *f = fopen(path, "wb");
    free(path);
    if (!f) { release(&l); done_with(app); done_with(key); done_with(value); done_with(file); return 0; }
    for (int i = 0; i < l.n; i++) {
        if (start >= 0 && !key && i >= start && i < end) continue;   /* section deleted */
        if (i == found) {                                              /* key replaced or deleted */
            if (value) fprintf(f, "%s=%s\r\n", key, value);
            continue;
        }
        fprintf(f, "%s\r\n", l.line[i]);
        if (start >= 0 && found < 0 && key && value && i == end - 1) fprintf(f, "%s=%s\r\n", key, value);
    }
    if (start < 0 && key && value) fprintf(f, "[%s]\r\n%s=%s\r\n", app, key, value);
    fclose(f);
    release(&l);
    done_with(app); done_with(key); done_with(value); done_with(file);
    return 1;
}

/* ---------- windows on the X display ---------- */

static int ignore_error(Display *dpy, XErrorEvent *e) { (void)dpy; (void)e; return 0; }

int GetWindowTextA(uintptr_t hwnd, char *buf, int size) {
    if (size > 0) buf[0] = 0;
    Display *dpy = XOpenDisplay(NULL);
    if (!dpy) return 0;
    XSetErrorHandler(ignore_error);   /* a gone window gives "" */
    Window w = (Window)hwnd, root, parent, *children;
    unsigned int nchildren;
    char *title = NULL;
    int ret = 0;
    /* Mono's form handle is its client window; the title is on that window or its parent. */
    for (int step = 0; step < 2 && w; step++) {
        if (XFetchName(dpy, w, &title) && title) break;
        title = NULL;
        if (!XQueryTree(dpy, w, &root, &parent, &children, &nchildren)) break;
        if (children) XFree(children);
        w = parent == root ? 0 : parent;
    }
    if (title) { ret = copy_string(title, buf, size); XFree(title); }
    XCloseDisplay(dpy);
    return ret;
}

/* Delivers the message to the window as an X client message carrying msg and wParam. */
intptr_t SendMessageA(uintptr_t hwnd, int msg, intptr_t wparam, intptr_t lparam) {
    Display *dpy = XOpenDisplay(NULL);
    if (!dpy) return 0;
    XSetErrorHandler(ignore_error);
    XEvent ev;
    memset(&ev, 0, sizeof ev);
    ev.xclient.type = ClientMessage;
    ev.xclient.window = (Window)hwnd;
    ev.xclient.message_type = XInternAtom(dpy, "WIN32_MESSAGE", False);
    ev.xclient.format = 32;
    ev.xclient.data.l[0] = msg;
    ev.xclient.data.l[1] = wparam;
    XSendEvent(dpy, (Window)hwnd, False, NoEventMask, &ev);
    XSync(dpy, False);
    XCloseDisplay(dpy);
    return 0;
}
