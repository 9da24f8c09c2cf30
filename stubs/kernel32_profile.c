/*
 * Stand-in for KERNEL32.DLL's profile functions, which Linux lacks: GetPrivateProfileStringA,
 * GetPrivateProfileIntA and WritePrivateProfileStringA, the only ones the program calls.
 * src/App.config maps KERNEL32.DLL to this library under Mono (dllmap, os="!windows").
 *
 * As on Windows: section and key names match without regard to case, spaces around names and
 * values are dropped, a missing file, section or key gives the default, and a write replaces the
 * key's line in place, adds the key at the end of its section, or adds the section at the end of
 * the file, creating it when needed. '\' in a path is a separator.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define MAX_LINES 4096

typedef struct {
    char *lines[MAX_LINES];
    int count;
    const char *eol;
} Profile;

static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

/* Reads the file's lines without their line ends; a missing file gives no lines. */
static void load(Profile *pf, const char *path)
{
    char *file = unix_path(path), *buf = NULL;
    size_t cap = 0;
    ssize_t len;
    FILE *f = fopen(file, "rb");
    pf->count = 0;
    pf->eol = "\r\n";
    free(file);
    if (!f)
        return;
    while ((len = getline(&buf, &cap, f)) >= 0 && pf->count < MAX_LINES) {
        if (len > 0 && buf[len - 1] == '\n') {
            buf[--len] = '\0';
            if (len > 0 && buf[len - 1] == '\r')
                buf[--len] = '\0';
            else if (pf->count == 0)
                pf->eol = "\n";
        }
        pf->lines[pf->count++] = strdup(buf);
    }
    free(buf);
    fclose(f);
}

static void release(Profile *pf)
{
    int i;
    for (i = 0; i < pf->count; i++)
        free(pf->lines[i]);
}

/* Copies s without its surrounding spaces into out (at most n-1 characters). */
static void trimmed(const char *s, size_t len, char *out, size_t n)
{
    while (len > 0 && isspace((unsigned char)*s)) {
        s++;
        len--;
    }
    while (len > 0 && isspace((unsigned char)s[len - 1]))
        len--;
    if (len >= n)
        len = n - 1;
    memcpy(out, s, len);
    out[len] = '\0';
}

/* If the line opens a section, its name goes into name and 1 is returned. */
static int section_of(const char *line, char *name, size_t n)
{
    const char *open = line, *close;
    while (isspace((unsigned char)*open))
        open++;
    if (*open != '[' || !(close = strchr(open, ']')))
        return 0;
    trimmed(open + 1, close - open - 1, name, n);
    return 1;
}

/* If the line is "key = value" for this key, a pointer to the value's start is returned. */
static const char *value_of(const char *line, const char *key)
{
    char name[1024];
    const char *eq = strchr(line, '=');
    if (!eq)
        return NULL;
    trimmed(line, eq - line, name, sizeof name);
    return strcasecmp(name, key) == 0 ? eq + 1 : NULL;
}

/* Finds the section's header line and the key's line (-1 where missing), and the section's
   last non-blank line. */
static void find(Profile *pf, const char *app, const char *key, int *head, int *at, int *last)
{
    char name[1024];
    int i, inside = 0;
    *head = *at = *last = -1;
    for (i = 0; i < pf->count; i++) {
        if (section_of(pf->lines[i], name, sizeof name)) {
            if (inside)
                break;
            inside = strcasecmp(name, app) == 0;
            if (inside)
                *head = *last = i;
        } else if (inside) {
            if (pf->lines[i][strspn(pf->lines[i], " \t")] != '\0')
                *last = i;
            if (*at < 0 && value_of(pf->lines[i], key))
                *at = i;
        }
    }
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *out,
                             int size, const char *path)
{
    Profile pf;
    int head, at, last, len;
    const char *value;
    char text[4096];
    if (size <= 0)
        return 0;
    load(&pf, path);
    find(&pf, app, key, &head, &at, &last);
    value = at >= 0 ? value_of(pf.lines[at], key) : (def ? def : "");
    trimmed(value, strlen(value), text, sizeof text);
    release(&pf);
    len = (int)strlen(text);
    if (len > size - 1)
        len = size - 1;
    memcpy(out, text, len);
    out[len] = '\0';
    return len;
}

unsigned int GetPrivateProfileIntA(const char *app, const char *key, int def, const char *path)
{
    char text[64];
    if (GetPrivateProfileStringA(app, key, "", text, sizeof text, path) == 0)
        return (unsigned int)def;
    return (unsigned int)strtol(text, NULL, 10);
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value,
                               const char *path)
{
    Profile pf;
    int head, at, last, i;
    char *entry, *file;
    FILE *f;
    load(&pf, path);
    find(&pf, app, key, &head, &at, &last);
    entry = malloc(strlen(key) + strlen(value) + 2);
    sprintf(entry, "%s=%s", key, value);
    if (at >= 0) {
        free(pf.lines[at]);
        pf.lines[at] = entry;
    } else if (pf.count + 2 < MAX_LINES) {
        if (head < 0) {
            last = pf.count;
            pf.lines[pf.count] = malloc(strlen(app) + 3);
            sprintf(pf.lines[pf.count++], "[%s]", app);
        }
        for (i = pf.count; i > last + 1; i--)
            pf.lines[i] = pf.lines[i - 1];
        pf.lines[last + 1] = entry;
        pf.count++;
    }
    file = unix_path(path);
    f = fopen(file, "wb");
    free(file);
    if (f)
        for (i = 0; i < pf.count; i++)
            fprintf(f, "%s%s", pf.lines[i], pf.eol);
    release(&pf);
    return f && fclose(f) == 0;
}
