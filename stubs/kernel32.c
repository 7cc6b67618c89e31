/*
 * Stand-in for the two Windows profile calls of kernel32.dll that Form_Main declares
 * (GetPrivateProfileSectionA, GetPrivateProfileIntA); not the Windows library. Under Mono the
 * dllmap in src/App.config sends those calls to this libkernel32.so. It reads the INI file for
 * real: section and key names compare without case, and a backslash in the file name is a
 * folder separator, relative to the working folder.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static FILE *open_ini(const char *name)
{
    char path[4096];
    size_t i;

    for (i = 0; name[i] && i < sizeof path - 1; i++)
        path[i] = name[i] == '\\' ? '/' : name[i];
    path[i] = 0;
    return fopen(path, "r");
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

/* Gives the next entry line of section app, trimmed, or NULL at the end of the file. */
static char *next_entry(FILE *f, const char *app, char *line, int size, int *in_section)
{
    char *s, *end;

    while (fgets(line, size, f)) {
        s = trim(line);
        if (*s == '[') {
            end = strchr(s, ']');
            if (end)
                *end = 0;
            *in_section = strcasecmp(trim(s + 1), app) == 0;
        } else if (*in_section && *s && *s != ';') {
            return s;
        }
    }
    return NULL;
}

/* Copies each line of the section, ended by a NUL, and one more NUL after the last; returns the
   count without that last NUL. */
unsigned int GetPrivateProfileSectionA(const char *app, char *buf, unsigned int size, const char *file)
{
    char line[1024], *s;
    unsigned int n = 0, len;
    int in_section = 0;
    FILE *f;

    if (size == 0)
        return 0;
    f = open_ini(file);
    if (f) {
        while ((s = next_entry(f, app, line, sizeof line, &in_section)) != NULL) {
            len = strlen(s) + 1;
            if (n + len + 1 > size)
                break;
            memcpy(buf + n, s, len);
            n += len;
        }
        fclose(f);
    }
    buf[n] = 0;
    return n;
}

unsigned int GetPrivateProfileIntA(const char *app, const char *key, unsigned int def, const char *file)
{
    char line[1024], *s, *eq;
    int in_section = 0;
    FILE *f = open_ini(file);

    if (!f)
        return def;
    while ((s = next_entry(f, app, line, sizeof line, &in_section)) != NULL) {
        eq = strchr(s, '=');
        if (!eq)
            continue;
        *eq = 0;
        if (strcasecmp(trim(s), key) == 0) {
            def = strtoul(eq + 1, NULL, 10);
            break;
        }
    }
    fclose(f);
    return def;
}
