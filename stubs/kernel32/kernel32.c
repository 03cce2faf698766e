/*
 * Stand-in for the Windows kernel32 profile functions that src/mWin32.vb declares, for Mono on
 * Linux (built as libkernel32.so). It reads and writes a real .ini file of UTF-8 text:
 *   GetPrivateProfileSectionA  - fills "k=v\0k=v\0\0", returns the count without the last NUL
 *   WritePrivateProfileSectionW - replaces a whole section with "k=v\0k=v\0\0" (UTF-16 text)
 *   WritePrivateProfileStringW  - sets one key of a section (UTF-16 text)
 * A "\" in the file name is taken as "/". Sections and keys match without regard to case.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef unsigned short wchar16;

typedef struct { char **line; int count; } ini_t;

static char *path_of(const char *name)
{
    char *p = strdup(name);
    for (char *c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

static void ini_add(ini_t *ini, int at, const char *text, size_t len)
{
    ini->line = realloc(ini->line, sizeof(char *) * (ini->count + 1));
    memmove(ini->line + at + 1, ini->line + at, sizeof(char *) * (ini->count - at));
    ini->line[at] = strndup(text, len);
    ini->count++;
}

static void ini_remove(ini_t *ini, int at)
{
    free(ini->line[at]);
    memmove(ini->line + at, ini->line + at + 1, sizeof(char *) * (ini->count - at - 1));
    ini->count--;
}

/* 0 when the file cannot be read. */
static int ini_read(ini_t *ini, const char *name)
{
    ini->line = NULL;
    ini->count = 0;
    char *path = path_of(name);
    FILE *f = fopen(path, "rb");
    free(path);
    if (!f) return 0;
    char buf[65536];
    while (fgets(buf, sizeof buf, f)) {
        size_t n = strcspn(buf, "\r\n");
        ini_add(ini, ini->count, buf, n);
    }
    fclose(f);
    return 1;
}

static int ini_write(ini_t *ini, const char *name)
{
    char *path = path_of(name);
    FILE *f = fopen(path, "wb");
    free(path);
    if (!f) return 0;
    for (int i = 0; i < ini->count; i++)
        fprintf(f, "%s\r\n", ini->line[i]);
    return fclose(f) == 0;
}

static void ini_free(ini_t *ini)
{
    for (int i = 0; i < ini->count; i++) free(ini->line[i]);
    free(ini->line);
}

/* The line of "[section]", or -1. */
static int find_section(ini_t *ini, const char *section)
{
    size_t n = strlen(section);
    for (int i = 0; i < ini->count; i++) {
        const char *l = ini->line[i];
        if (l[0] == '[' && strncasecmp(l + 1, section, n) == 0 && l[n + 1] == ']') return i;
    }
    return -1;
}

/* The line after the last one of the section that starts at head. */
static int section_end(ini_t *ini, int head)
{
    int i = head + 1;
    while (i < ini->count && ini->line[i][0] != '[') i++;
    return i;
}

/* The section's line, made at the end of the file when it is missing. */
static int need_section(ini_t *ini, const char *section)
{
    int head = find_section(ini, section);
    if (head >= 0) return head;
    char *l = malloc(strlen(section) + 3);
    sprintf(l, "[%s]", section);
    ini_add(ini, ini->count, l, strlen(l));
    free(l);
    return ini->count - 1;
}

static char *utf8_of(const wchar16 *w)
{
    size_t n = 0;
    while (w[n]) n++;
    char *s = malloc(n * 3 + 1), *o = s;
    for (size_t i = 0; i < n; i++) {
        unsigned long c = w[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n && w[i + 1] >= 0xDC00 && w[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (w[++i] - 0xDC00);
        if (c < 0x80) *o++ = (char)c;
        else if (c < 0x800) { *o++ = 0xC0 | (c >> 6); *o++ = 0x80 | (c & 0x3F); }
        else if (c < 0x10000) { *o++ = 0xE0 | (c >> 12); *o++ = 0x80 | ((c >> 6) & 0x3F); *o++ = 0x80 | (c & 0x3F); }
        else { *o++ = 0xF0 | (c >> 18); *o++ = 0x80 | ((c >> 12) & 0x3F); *o++ = 0x80 | ((c >> 6) & 0x3F); *o++ = 0x80 | (c & 0x3F); }
    }
    *o = 0;
    return s;
}

int GetPrivateProfileSectionA(const char *section, char *buffer, int size, const char *file)
{
    ini_t ini;
    /* The buffer is a copy of a string of spaces: never write past it. */
    int room = (int)strlen(buffer);
    if (size < room) room = size;
    if (room < 2) return 0;
    int used = 0;
    if (ini_read(&ini, file)) {
        int head = find_section(&ini, section);
        if (head >= 0) {
            int end = section_end(&ini, head);
            for (int i = head + 1; i < end; i++) {
                const char *l = ini.line[i];
                int n = (int)strlen(l);
                if (n == 0 || l[0] == ';') continue;
                if (used + n + 2 > room) break;
                memcpy(buffer + used, l, n);
                used += n;
                buffer[used++] = 0;
            }
        }
        ini_free(&ini);
    }
    buffer[used] = 0;
    if (used == 0) buffer[1] = 0;
    return used > 0 ? used : 0;
}

int WritePrivateProfileSectionW(const wchar16 *section, const wchar16 *lines, const wchar16 *file)
{
    char *s = utf8_of(section), *f = utf8_of(file);
    ini_t ini;
    ini_read(&ini, f);
    int head = need_section(&ini, s);
    int end = section_end(&ini, head);
    while (end > head + 1) ini_remove(&ini, --end);
    int at = head + 1;
    for (const wchar16 *p = lines; *p; ) {
        char *l = utf8_of(p);
        ini_add(&ini, at++, l, strlen(l));
        free(l);
        while (*p) p++;
        p++;
    }
    int ok = ini_write(&ini, f);
    ini_free(&ini);
    free(s);
    free(f);
    return ok;
}

int WritePrivateProfileStringW(const wchar16 *section, const wchar16 *key, const wchar16 *value, const wchar16 *file)
{
    char *s = utf8_of(section), *k = utf8_of(key), *v = utf8_of(value), *f = utf8_of(file);
    ini_t ini;
    ini_read(&ini, f);
    int head = need_section(&ini, s);
    int end = section_end(&ini, head);
    size_t kn = strlen(k);
    char *l = malloc(kn + strlen(v) + 2);
    sprintf(l, "%s=%s", k, v);
    int i;
    for (i = head + 1; i < end; i++)
        if (strncasecmp(ini.line[i], k, kn) == 0 && ini.line[i][kn] == '=') break;
    if (i < end) ini_remove(&ini, i);
    else while (i > head + 1 && ini.line[i - 1][0] == 0) i--;
    ini_add(&ini, i, l, strlen(l));
    int ok = ini_write(&ini, f);
    ini_free(&ini);
    free(l); free(s); free(k); free(v); free(f);
    return ok;
}
