/* Stand-in for kernel32's GetPrivateProfileStringA and WritePrivateProfileStringA, a Windows DLL.
   Built into libkernel32.so, which Mono loads for the add-in's Declare ... Lib "kernel32".
   Sections and keys match without regard to case; '\' in a file name is read as '/'.
   Mono hands each string argument of a Declare back to the caller, reading as many UTF-8 bytes as
   the string has characters: a string with wider characters would come back cut inside one and
   throw, so each argument is left whole up to that count, and cleared after its last whole one. */
#define _GNU_SOURCE
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *unix_path(char *path, const char *name)
{
    size_t i;
    for (i = 0; name[i] && i < 4095; i++)
        path[i] = name[i] == '\\' ? '/' : name[i];
    path[i] = 0;
    return path;
}

static void keep_whole(const char *arg)
{
    char *s = (char *)arg;
    size_t n = 0, at = 0, len, i;
    for (i = 0; s && s[i]; i++)
        n += ((unsigned char)s[i] & 0xC0) != 0x80;
    while (at < n) {
        for (len = 1; ((unsigned char)s[at + len] & 0xC0) == 0x80; len++)
            ;
        if (at + len > n)
            break;
        at += len;
    }
    if (s)
        memset(s + at, 0, n - at);
}

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s))
        s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1]))
        *--e = 0;
    return s;
}

/* Returns the section name when the line is a header, else NULL; the line is cut at ']'. */
static char *header(char *line)
{
    char *s = trim(line), *e = strchr(s, ']');
    if (*s != '[' || !e)
        return NULL;
    *e = 0;
    return trim(s + 1);
}

/* Returns the value when the line holds the key, else NULL; the line is cut at '='. */
static char *value_of(char *line, const char *key)
{
    char *eq = strchr(line, '=');
    if (!eq)
        return NULL;
    *eq = 0;
    return strcasecmp(trim(line), key) ? NULL : trim(eq + 1);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *buf, int size, const char *file)
{
    char path[4096], line[4096], *h, *v = NULL;
    int in = 0, n;
    FILE *f = fopen(unix_path(path, file), "r");
    while (f && !v && fgets(line, sizeof line, f)) {
        if ((h = header(line)))
            in = !strcasecmp(h, section);
        else if (in)
            v = value_of(line, key);
    }
    if (!v)
        v = (char *)(def ? def : "");
    n = (int)strlen(v) < size - 1 ? (int)strlen(v) : size - 1;
    memcpy(buf, v, n);
    buf[n] = 0;
    if (f)
        fclose(f);
    keep_whole(section);
    keep_whole(key);
    keep_whole(def);
    keep_whole(file);
    return n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char path[4096], line[4096], copy[4096], *h, *out = NULL;
    size_t len = 0;
    int in = 0, found = 0, done = 0;
    FILE *f = fopen(unix_path(path, file), "r"), *o = open_memstream(&out, &len);
    while (f && fgets(line, sizeof line, f)) {
        strcpy(copy, line);
        if ((h = header(copy))) {
            if (in && !done)
                done = fprintf(o, "%s=%s\n", key, value);
            in = !strcasecmp(h, section);
            found |= in;
        } else if (in && !done && value_of(copy, key)) {
            done = fprintf(o, "%s=%s\n", key, value);
            continue;
        }
        fputs(line, o);
    }
    fflush(o);
    if (!done && len && out[len - 1] != '\n')
        fputc('\n', o);
    if (!found)
        fprintf(o, "[%s]\n", section);
    if (!done)
        fprintf(o, "%s=%s\n", key, value);
    fclose(o);
    if (f)
        fclose(f);
    f = fopen(path, "w");
    if (f) {
        fputs(out, f);
        fclose(f);
    }
    free(out);
    keep_whole(section);
    keep_whole(key);
    keep_whole(value);
    keep_whole(file);
    return f != NULL;
}
