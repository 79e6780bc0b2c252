/* Stand-in for the Windows DLLs that Cls calls through DllImport: kernel32's profile (ini file)
 * functions, which do the real work on the file they are given (read and written as UTF-8
 * text), and user32's window functions, answered as a plain window manager would with no
 * Win32 windows: no combo box parts, never minimised, restore and focus succeed.
 * Cls.dll.config maps "kernel32", "user32.dll" and "USER32.DLL" to this library.
 * Strings come as UTF-16 (LPWStr); the file path is a backslash path. */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* UTF-16 to a new UTF-8 string; backslashes become slashes when slash is set. */
static char *to8(const uint16_t *w, int slash)
{
    size_t n = 0, i;
    char *s, *o;
    while (w && w[n]) n++;
    s = o = malloc(n * 3 + 1);
    for (i = 0; i < n; i++) {
        uint32_t c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n) c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (slash && c == '\\') c = '/';
        if (c < 0x80) *o++ = c;
        else if (c < 0x800) { *o++ = 0xC0 | c >> 6; *o++ = 0x80 | (c & 63); }
        else if (c < 0x10000) { *o++ = 0xE0 | c >> 12; *o++ = 0x80 | (c >> 6 & 63); *o++ = 0x80 | (c & 63); }
        else { *o++ = 0xF0 | c >> 18; *o++ = 0x80 | (c >> 12 & 63); *o++ = 0x80 | (c >> 6 & 63); *o++ = 0x80 | (c & 63); }
    }
    *o = 0;
    return s;
}

/* UTF-8 text of len bytes into buf as UTF-16, cut to size - 1 units; returns the units copied. */
static uint32_t to16(const char *s, size_t len, uint16_t *buf, uint32_t size)
{
    const unsigned char *p = (const unsigned char *)s, *e = p + len;
    uint32_t n = 0;
    if (!size) return 0;
    while (p < e) {
        uint32_t c = *p++;
        int more = c >= 0xF0 ? 3 : c >= 0xE0 ? 2 : c >= 0xC0 ? 1 : 0;
        if (more) c &= 0x3F >> more;
        while (more-- > 0 && p < e) c = c << 6 | (*p++ & 63);
        if (c >= 0x10000) {
            if (n + 2 >= size) break;
            c -= 0x10000;
            buf[n++] = 0xD800 | c >> 10;
            buf[n++] = 0xDC00 | (c & 0x3FF);
        } else {
            if (n + 1 >= size) break;
            buf[n++] = c;
        }
    }
    buf[n] = 0;
    return n;
}

/* The whole file as a string; empty when there is no file. */
static char *slurp(const char *path)
{
    FILE *f = fopen(path, "rb");
    long n = 0;
    char *t;
    if (f) { fseek(f, 0, SEEK_END); n = ftell(f); rewind(f); }
    t = calloc(n + 1, 1);
    if (f) { n = fread(t, 1, n, f); fclose(f); }
    return t;
}

/* After the name (without case, spaces around it) and the end character, or NULL. */
static char *named(char *line, const char *name, char end)
{
    size_t n = strlen(name);
    while (*line == ' ' || *line == '\t') line++;
    if (strncasecmp(line, name, n)) return NULL;
    line += n;
    while (*line == ' ' || *line == '\t') line++;
    return *line == end ? line + 1 : NULL;
}

static char *next_line(char *line)
{
    char *e = strchr(line, '\n');
    return e ? e + 1 : line + strlen(line);
}

uint32_t GetPrivateProfileString(const uint16_t *section, const uint16_t *key, const uint16_t *def,
                                 uint16_t *buf, uint32_t size, const uint16_t *file)
{
    char *s = to8(section, 0), *k = to8(key, 0), *p = to8(file, 1), *text = slurp(p);
    char *line, *val = NULL, *e;
    uint32_t n = 0;
    int in = 0;
    for (line = text; *line && !val; line = next_line(line)) {
        if (*line == '[') in = named(line + 1, s, ']') != NULL;
        else if (in) val = named(line, k, '=');
    }
    if (val) {
        while (*val == ' ' || *val == '\t') val++;
        e = val + strcspn(val, "\r\n");
        while (e > val && (e[-1] == ' ' || e[-1] == '\t')) e--;
        n = to16(val, e - val, buf, size);
    } else if (size) {
        while (def && def[n] && n + 1 < size) { buf[n] = def[n]; n++; }
        buf[n] = 0;
    }
    free(s); free(k); free(p); free(text);
    return n;
}

uint32_t WritePrivateProfileString(const uint16_t *section, const uint16_t *key, const uint16_t *value,
                                   const uint16_t *file)
{
    char *s = to8(section, 0), *k = to8(key, 0), *v = to8(value, 0), *p = to8(file, 1), *text = slurp(p);
    char *line, *next;
    int in = 0, done = 0;
    FILE *f = fopen(p, "wb");
    if (f) {
        for (line = text; *line; line = next) {
            next = next_line(line);
            if (*line == '[') {
                if (in && !done) done = fprintf(f, "%s=%s\n", k, v);
                in = named(line + 1, s, ']') != NULL;
            } else if (in && !done && named(line, k, '=')) {
                done = fprintf(f, "%s=%s\n", k, v);
                continue;
            }
            fwrite(line, 1, next - line, f);
        }
        if (!done) {
            if (*text && text[strlen(text) - 1] != '\n') fputc('\n', f);
            if (!in) fprintf(f, "[%s]\n", s);
            fprintf(f, "%s=%s\n", k, v);
        }
        fclose(f);
    }
    free(s); free(k); free(v); free(p); free(text);
    return f != NULL;
}

int GetComboBoxInfo(void *combo, void *info) { return 0; }
int IsIconic(void *window) { return 0; }
int ShowWindowAsync(void *window, int show) { return 1; }
int SetForegroundWindow(void *window) { return 1; }
