/*
 * Stand-in for Windows' KERNEL32.DLL, which Mono does not have: only the two functions that
 * PrivateProfileString.vb calls, GetPrivateProfileStringA and WritePrivateProfileStringA. They
 * really read and write the INI file the program names ("[section]" and "key=value" lines).
 * Mono looks KERNEL32.DLL's functions up in the process itself, so this library is given to it
 * in LD_PRELOAD (README.md).
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* The Windows path as a Linux one: '\' is a folder separator too, and "." and ".." are resolved
   in the text as Windows does, so "a\b\..\c.ini" is "a/c.ini". */
static char *unix_path(const char *name)
{
    char *path = calloc(strlen(name) + 2, 1);
    const char *part = name;
    size_t len = 0;

    while (*part) {
        size_t n = strcspn(part, "/\\");
        if (n == 2 && part[0] == '.' && part[1] == '.') {
            while (len > 0 && path[--len] != '/')
                ;
        } else if (n > 0 && !(n == 1 && part[0] == '.')) {
            if (len > 0 || *name == '/' || *name == '\\')
                path[len++] = '/';
            memcpy(path + len, part, n);
            len += n;
        }
        part += n;
        if (*part)
            part++;
    }
    path[len] = '\0';
    return path;
}

/* The whole file, ended by a NUL; NULL when it can't be read. */
static char *read_file(const char *path)
{
    FILE *f = fopen(path, "rb");
    char *text;
    long size;

    if (!f)
        return NULL;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    rewind(f);
    text = calloc(size + 1, 1);
    size = fread(text, 1, size, f);
    fclose(f);
    return text;
}

/* The line after its "\n" (cut off here), with the "\r" before it dropped; NULL at the end. */
static char *next_line(char *line)
{
    char *next = strchr(line, '\n');

    if (next)
        *next++ = '\0';
    line[strcspn(line, "\r")] = '\0';
    return next && *next ? next : NULL;
}

static int is_section(const char *line)
{
    return line[strspn(line, " \t")] == '[';
}

/* Where line is "[name]" (open '[', close ']') or "name=..." (open 0, close '='), blanks around
   the name aside and case ignored, the text after close; else NULL. */
static char *after_name(char *line, char open, const char *name, char close)
{
    size_t n = strlen(name);

    line += strspn(line, " \t");
    if (open) {
        if (*line != open)
            return NULL;
        line += 1 + strspn(line + 1, " \t");
    }
    if (strncasecmp(line, name, n))
        return NULL;
    line += n;
    line += strspn(line, " \t");
    return *line == close ? line + 1 : NULL;
}

unsigned int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                                      char *buffer, unsigned int size, const char *file)
{
    char *path = unix_path(file), *text = read_file(path), *line, *next, *value, *end;
    const char *result = def ? def : "";
    int in_section = 0;
    unsigned int n = 0;

    for (line = text && *text ? text : NULL; line; line = next) {
        next = next_line(line);
        if (is_section(line)) {
            in_section = after_name(line, '[', section, ']') != NULL;
        } else if (in_section && (value = after_name(line, 0, key, '='))) {
            value += strspn(value, " \t");
            for (end = value + strlen(value); end > value && (end[-1] == ' ' || end[-1] == '\t');)
                *--end = '\0';
            result = value;
            break;
        }
    }
    /* Cut to the buffer and ended by a NUL; the count leaves the NUL out. */
    if (size > 0) {
        n = strlen(result);
        if (n > size - 1)
            n = size - 1;
        memcpy(buffer, result, n);
        buffer[n] = '\0';
    }
    free(text);
    free(path);
    return n;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
    char *path = unix_path(file), *text = read_file(path), *line, *next;
    FILE *f = fopen(path, "wb");
    int in_section = 0, found = 0, done = 0, ok = 0;

    if (f) {
        for (line = text && *text ? text : NULL; line; line = next) {
            next = next_line(line);
            if (is_section(line)) {
                /* The key is missing from its section: it goes at the section's end. */
                if (in_section && !done) {
                    fprintf(f, "%s=%s\r\n", key, value);
                    done = 1;
                }
                in_section = after_name(line, '[', section, ']') != NULL;
                found |= in_section;
            } else if (in_section && !done && after_name(line, 0, key, '=')) {
                fprintf(f, "%s=%s\r\n", key, value);
                done = 1;
                continue;
            }
            fprintf(f, "%s\r\n", line);
        }
        if (!done) {
            if (!found)
                fprintf(f, "[%s]\r\n", section);
            fprintf(f, "%s=%s\r\n", key, value);
        }
        ok = fclose(f) == 0;
    }
    free(text);
    free(path);
    return ok;
}
