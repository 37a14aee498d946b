/* Stand-in for the two Windows kernel32 calls that RWini.clRWini makes through Declare:
 * GetPrivateProfileStringA and WritePrivateProfileStringA, doing the real .ini work
 * ([section] and key=value lines, names matched without regard to case, the default,
 * the buffer size, the file created on first write). Built as libkernel32.so so that
 * Mono finds it for Lib "kernel32". Backslashes in the path are read as slashes. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

static char *read_all(const char *path)
{
    char *p = unix_path(path), *buf;
    FILE *f = fopen(p, "rb");
    long n;
    free(p);
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    n = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(n + 1);
    n = (long)fread(buf, 1, n, f);
    buf[n] = 0;
    fclose(f);
    return buf;
}

static char *trim(char *s)
{
    char *e;
    while (*s && isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Walks the lines; calls back with the section and the key of each one (key NULL for a
 * section header or another line). */
typedef void (*line_fn)(const char *line, size_t len, const char *section, const char *key,
                        const char *value, void *ctx);

static void walk(const char *text, line_fn fn, void *ctx)
{
    char section[256] = "";
    const char *p = text;
    while (p && *p) {
        const char *eol = strchr(p, '\n');
        size_t len = eol ? (size_t)(eol - p + 1) : strlen(p);
        char *copy = strndup(p, len), *t = trim(copy), *eq;
        if (*t == '[') {
            char *close = strchr(t, ']');
            if (close) *close = 0;
            snprintf(section, sizeof section, "%s", trim(t + 1));
            fn(p, len, section, NULL, NULL, ctx);
        } else if (*t != ';' && (eq = strchr(t, '=')) != NULL) {
            *eq = 0;
            fn(p, len, section, trim(t), trim(eq + 1), ctx);
        } else {
            fn(p, len, section, NULL, NULL, ctx);
        }
        free(copy);
        p += len;
    }
}

struct find { const char *section, *key; char *found; };

static void find_line(const char *line, size_t len, const char *section, const char *key,
                      const char *value, void *ctx)
{
    struct find *f = ctx;
    (void)line; (void)len;
    if (key && !f->found && !strcasecmp(section, f->section) && !strcasecmp(key, f->key))
        f->found = strdup(value);
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                             char *out, int size, const char *file)
{
    char *text = read_all(file);
    struct find f = { app ? app : "", key ? key : "", NULL };
    const char *value;
    int n;
    if (text) walk(text, find_line, &f);
    value = f.found ? f.found : (def ? def : "");
    n = (int)strlen(value);
    if (size <= 0) n = 0;
    else if (n > size - 1) n = size - 1;
    if (size > 0) {
        memcpy(out, value, n);
        out[n] = 0;
    }
    free(f.found);
    free(text);
    return n;
}

struct write { const char *section, *key, *value; FILE *out; int in_section, seen_section, done; };

static void write_line(const char *line, size_t len, const char *section, const char *key,
                       const char *value, void *ctx)
{
    struct write *w = ctx;
    int here = !strcasecmp(section, w->section);
    (void)value;
    if (w->in_section && !here && !w->done) {        /* leaving the section: add the key */
        if (w->value) fprintf(w->out, "%s=%s\n", w->key, w->value);
        w->done = 1;
    }
    w->in_section = here;
    if (here) w->seen_section = 1;
    if (here && key && !strcasecmp(key, w->key)) {
        if (!w->done && w->value) fprintf(w->out, "%s=%s\n", w->key, w->value);
        w->done = 1;
        return;
    }
    fwrite(line, 1, len, w->out);
    if (len && line[len - 1] != '\n') fputc('\n', w->out);
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value,
                               const char *file)
{
    char *text, *path;
    struct write w = { app, key, value, NULL, 0, 0, 0 };
    if (!app || !key) return 0;
    text = read_all(file);
    path = unix_path(file);
    w.out = fopen(path, "wb");
    free(path);
    if (!w.out) { free(text); return 0; }
    if (text) walk(text, write_line, &w);
    if (!w.done && value) {
        if (!w.seen_section) fprintf(w.out, "[%s]\n", app);
        fprintf(w.out, "%s=%s\n", key, value);
    }
    fclose(w.out);
    free(text);
    return 1;
}
