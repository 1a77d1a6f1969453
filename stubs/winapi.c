/* Stand-in for the Windows functions that Form1 declares from kernel32 and gdi32
 * (GetPrivateProfileStringA, WritePrivateProfileStringA, AddFontResourceA).
 * Built as libkernel32.so and libgdi32.so beside the exe. INI files are read and written
 * for real; backslashes in file names are taken as path separators. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static void unix_path(const char *in, char *out, size_t n)
{
    size_t i;
    for (i = 0; in[i] && i + 1 < n; i++)
        out[i] = in[i] == '\\' ? '/' : in[i];
    out[i] = 0;
}

static char *read_all(const char *file)
{
    char path[4096];
    FILE *f;
    long size;
    char *text;
    unix_path(file, path, sizeof path);
    f = fopen(path, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    size = ftell(f);
    fseek(f, 0, SEEK_SET);
    text = malloc(size + 1);
    size = (long)fread(text, 1, size, f);
    text[size] = 0;
    fclose(f);
    return text;
}

/* Trimmed copy of [from, to) into out. */
static void trim_copy(const char *from, const char *to, char *out, size_t n)
{
    size_t len;
    while (from < to && isspace((unsigned char)*from)) from++;
    while (to > from && isspace((unsigned char)to[-1])) to--;
    len = (size_t)(to - from) < n - 1 ? (size_t)(to - from) : n - 1;
    memcpy(out, from, len);
    out[len] = 0;
}

/* Finds the line "key=value" in [section]; returns the start of that line, or NULL.
 * *section_end is set to the end of the section's last line (or NULL without the section). */
static char *find_key(char *text, const char *section, const char *key, char **value, char **section_end)
{
    char *line = text, name[1024];
    int inside = 0;
    *section_end = NULL;
    while (line && *line) {
        char *end = strchr(line, '\n'), *eq;
        char *stop = end ? end : line + strlen(line);
        trim_copy(line, stop, name, sizeof name);
        if (name[0] == '[') {
            char *close = strchr(name, ']');
            if (close) *close = 0;
            inside = strcasecmp(name + 1, section) == 0;
            if (inside) *section_end = stop;
        } else if (inside) {
            if (name[0]) *section_end = stop;
            eq = memchr(line, '=', stop - line);
            if (eq) {
                trim_copy(line, eq, name, sizeof name);
                if (strcasecmp(name, key) == 0) {
                    *value = eq + 1;
                    return line;
                }
            }
        }
        line = end ? end + 1 : NULL;
    }
    return NULL;
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *buffer, int size, const char *file)
{
    char *text = read_all(file), *value = NULL, *section_end, *line = NULL;
    const char *result = def ? def : "";
    char found[4096];
    if (text && section && key) line = find_key(text, section, key, &value, &section_end);
    if (line) {
        char *stop = strchr(value, '\n');
        trim_copy(value, stop ? stop : value + strlen(value), found, sizeof found);
        result = found;
    }
    if (size <= 0) { free(text); return 0; }
    strncpy(buffer, result, size - 1);
    buffer[size - 1] = 0;
    free(text);
    return (int)strlen(buffer);
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file)
{
    char path[4096];
    char *text = read_all(file), *val, *section_end = NULL, *line = NULL;
    FILE *f;
    if (!text) text = calloc(1, 1);
    if (section && key) line = find_key(text, section, key, &val, &section_end);
    unix_path(file, path, sizeof path);
    f = fopen(path, "wb");
    if (!f) { free(text); return 0; }
    if (line) {
        char *stop = strchr(line, '\n');
        fwrite(text, 1, line - text, f);
        fprintf(f, "%s=%s\n", key, value ? value : "");
        if (stop) fputs(stop + 1, f);
    } else if (section_end) {
        fwrite(text, 1, section_end - text, f);
        fprintf(f, "\n%s=%s", key, value ? value : "");
        fputs(section_end, f);
    } else {
        fputs(text, f);
        if (*text && text[strlen(text) - 1] != '\n') fputc('\n', f);
        fprintf(f, "[%s]\n%s=%s\n", section, key, value ? value : "");
    }
    fclose(f);
    free(text);
    return 1;
}

/* Registers no font with the system: answers 1 (one font) when the file can be read, else 0. */
int AddFontResourceA(const char *file)
{
    char path[4096];
    FILE *f;
    unix_path(file, path, sizeof path);
    f = fopen(path, "rb");
    if (!f) return 0;
    fclose(f);
    return 1;
}
