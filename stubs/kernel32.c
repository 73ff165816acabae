/* Stand-in for the two INI functions of the Windows DLL kernel32, which Mono can't load here:
   GetPrivateProfileStringA and WritePrivateProfileStringA, as the updater calls them (a section
   and a key, never NULL). Section and key names match in any letter case, and "\" counts as a
   path separator. Built as libkernel32.so beside the .exe. */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

static char *trim(char *s) {
    char *e = s + strlen(s);
    while (isspace((unsigned char)*s)) s++;
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

static char *path(const char *file) {
    char *p = strdup(file), *c;
    for (c = p; *c; c++) if (*c == '\\') *c = '/';
    return p;
}

/* Reads the whole file; *lines gets its lines, and the return value the buffer to free. */
static char *read_lines(const char *file, char ***lines, int *n) {
    char *name = path(file), *buf = NULL, *line;
    FILE *f = fopen(name, "rb");
    long size = 0;
    free(name);
    if (f) { fseek(f, 0, SEEK_END); size = ftell(f); rewind(f); }
    buf = calloc(size + 1, 1);
    if (f) { size = fread(buf, 1, size, f); fclose(f); }
    *lines = calloc(size + 1, sizeof(char *));
    *n = 0;
    for (line = strtok(buf, "\r\n"); line; line = strtok(NULL, "\r\n")) (*lines)[(*n)++] = line;
    return buf;
}

/* The section name of a "[name]" line, else NULL. */
static char *section_of(char *line) {
    char *s = trim(line), *e;
    if (*s != '[' || !(e = strchr(s, ']'))) return NULL;
    *e = 0;
    return trim(s + 1);
}

/* The value of a "key=value" line whose key is the given one, else NULL. */
static char *value_of(char *line, const char *key) {
    char *eq = strchr(line, '=');
    if (!eq) return NULL;
    *eq = 0;
    if (strcasecmp(trim(line), key)) { *eq = '='; return NULL; }
    return trim(eq + 1);
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *ret, int size, const char *file) {
    char **lines, *s, *value = NULL, *copy = strdup(def ? def : "");
    int n, i, in = 0, len;
    char *buf = read_lines(file, &lines, &n);
    for (i = 0; i < n && !value; i++) {
        if ((s = section_of(lines[i]))) in = !strcasecmp(s, section);
        else if (in) value = value_of(lines[i], key);
    }
    if (!value) value = trim(copy);
    len = strlen(value);
    if (len > 1 && (*value == '"' || *value == '\'') && value[len - 1] == *value) { value++; len -= 2; }
    if (len > size - 1) len = size - 1;
    memcpy(ret, value, len);
    ret[len] = 0;
    free(lines); free(buf); free(copy);
    return len;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *string,
                               const char *file) {
    char **lines, *s, *name;
    int n, i, in = 0, found = 0, done = 0;
    char *buf = read_lines(file, &lines, &n);
    FILE *f = fopen(name = path(file), "wb");
    free(name);
    if (!f) { free(lines); free(buf); return 0; }
    for (i = 0; i < n; i++) {
        char *line = strdup(lines[i]);
        if ((s = section_of(line))) {
            if (in && !done) { fprintf(f, "%s=%s\r\n", key, string); done = 1; }
            in = !strcasecmp(s, section);
            found |= in;
        } else if (in && !done && value_of(line, key)) {
            fprintf(f, "%s=%s\r\n", key, string);
            done = 1;
            free(line);
            continue;
        }
        fprintf(f, "%s\r\n", lines[i]);
        free(line);
    }
    if (!found) fprintf(f, "[%s]\r\n", section);
    if (!done) fprintf(f, "%s=%s\r\n", key, string);
    fclose(f);
    free(lines); free(buf);
    return 1;
}
