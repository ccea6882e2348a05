/* Stand-in for Windows' kernel32, for Mono on Linux: the two INI calls that the program declares,
   GetPrivateProfileString and WritePrivateProfileString, doing real INI work. A "\" in a path is a
   separator, as on Windows. Mono loads it as libkernel32.so; build it with `make -C stubs`. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* The file's whole text, "" when it can't be read; path gets the file's Linux path. */
static char *slurp(const char *file, char **path)
{
    FILE *f;
    char *text = calloc(1, 1);
    long n;
    *path = strdup(file);
    for (char *c = *path; *c; c++)
        if (*c == '\\')
            *c = '/';
    f = fopen(*path, "rb");
    if (f && fseek(f, 0, SEEK_END) == 0 && (n = ftell(f)) > 0) {
        text = realloc(text, n + 1);
        rewind(f);
        text[fread(text, 1, n, f)] = 0;
    }
    if (f)
        fclose(f);
    return text;
}

/* Whether s[0..n), its spaces trimmed, is name, case aside. */
static int same(const char *s, size_t n, const char *name)
{
    while (n && isspace((unsigned char)*s))
        s++, n--;
    while (n && isspace((unsigned char)s[n - 1]))
        n--;
    return strlen(name) == n && strncasecmp(s, name, n) == 0;
}

struct hit {
    const char *line, *next; /* the key's line, and the line after it */
    const char *value;       /* its value, vlen long, spaces trimmed */
    size_t vlen;
    const char *tail;        /* after the section's last line, where a new key goes; NULL: no section */
};

static int find(const char *text, const char *section, const char *key, struct hit *h)
{
    int in = 0;
    memset(h, 0, sizeof *h);
    for (const char *l = text; *l;) {
        const char *e = strchr(l, '\n'), *next = e ? e + 1 : l + strlen(l), *end = e ? e : next;
        const char *s = l, *eq;
        while (s < end && isspace((unsigned char)*s))
            s++;
        if (*s == '[') {
            const char *close = memchr(s, ']', end - s);
            in = close && same(s + 1, close - s - 1, section);
            if (in)
                h->tail = next;
        } else if (in) {
            if (s < end)
                h->tail = next;
            eq = memchr(l, '=', end - l);
            if (eq && same(l, eq - l, key)) {
                h->line = l;
                h->next = next;
                for (h->value = eq + 1; h->value < end && isspace((unsigned char)*h->value); h->value++)
                    ;
                for (h->vlen = end - h->value; h->vlen && isspace((unsigned char)h->value[h->vlen - 1]); h->vlen--)
                    ;
                return 1;
            }
        }
        l = next;
    }
    return 0;
}

int GetPrivateProfileString(const char *section, const char *key, const char *fallback, char *buffer, int size, const char *file)
{
    char *path, *text = slurp(file, &path);
    struct hit h;
    const char *value = fallback ? fallback : "";
    size_t n = strlen(value);
    if (find(text, section, key, &h)) {
        value = h.value;
        n = h.vlen;
    }
    if (size <= 0)
        n = 0;
    else if (n > (size_t)size - 1)
        n = size - 1;
    if (size > 0) {
        memcpy(buffer, value, n);
        buffer[n] = 0;
    }
    free(text);
    free(path);
    return (int)n;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value, const char *file)
{
    char *path, *text = slurp(file, &path);
    struct hit h;
    size_t len = strlen(text);
    FILE *f = NULL;
    int ok = 0;
    if (!value)
        value = "";
    if (find(text, section, key, &h)) {
        if ((f = fopen(path, "wb")))
            ok = fprintf(f, "%.*s%s=%s\n%s", (int)(h.line - text), text, key, value, h.next) >= 0;
    } else if (h.tail) {
        if ((f = fopen(path, "wb")))
            ok = fprintf(f, "%.*s%s%s=%s\n%s", (int)(h.tail - text), text, h.tail[-1] == '\n' ? "" : "\n", key, value, h.tail) >= 0;
    } else if ((f = fopen(path, "wb"))) {
        ok = fprintf(f, "%s%s[%s]\n%s=%s\n", text, len && text[len - 1] != '\n' ? "\n" : "", section, key, value) >= 0;
    }
    if (f && fclose(f) != 0)
        ok = 0;
    free(text);
    free(path);
    return ok;
}
