/*
 * Stand-in for the Windows profile API of KERNEL32.DLL (GetPrivateProfileString, GetPrivateProfileInt,
 * WritePrivateProfileString) as MivoZa.FileIO.Ini declares it, for Mono on Linux; mapped by MivoZa.dll.config.
 * Mono hands the strings over as UTF-8. The INI file is Shift_JIS (CP932) text with CRLF lines, as Ini.cs reads and
 * rewrites it; section and key names match without regard to case, and a backslash in the path is a separator.
 */
#include <errno.h>
#include <iconv.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef struct {
    char **lines; /* UTF-8, without line ends */
    int count;
} Ini;

/* Converts len bytes of text between encodings; a byte that does not convert becomes '?'. */
static char *convert(const char *text, size_t len, const char *from, const char *to, size_t *outLen)
{
    iconv_t cd = iconv_open(to, from);
    size_t size = len * 2 + 1, left = size - 1;
    char *out = malloc(size), *dst = out, *src = (char *)text;

    while (len > 0 && iconv(cd, &src, &len, &dst, &left) == (size_t)-1) {
        if (errno == E2BIG || left == 0) {
            size_t used = dst - out;
            size *= 2;
            out = realloc(out, size);
            dst = out + used;
            left = size - used - 1;
        } else { /* EILSEQ or EINVAL */
            *dst++ = '?';
            left--;
            src++;
            len--;
        }
    }
    iconv_close(cd);
    *dst = '\0';
    *outLen = dst - out;
    return out;
}

static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

static void add_line(Ini *ini, int at, const char *text, size_t len)
{
    ini->lines = realloc(ini->lines, sizeof(char *) * (ini->count + 1));
    memmove(ini->lines + at + 1, ini->lines + at, sizeof(char *) * (ini->count - at));
    ini->lines[at] = strndup(text, len);
    ini->count++;
}

static void remove_lines(Ini *ini, int from, int to)
{
    for (int i = from; i < to; i++) free(ini->lines[i]);
    memmove(ini->lines + from, ini->lines + to, sizeof(char *) * (ini->count - to));
    ini->count -= to - from;
}

static void free_ini(Ini *ini)
{
    remove_lines(ini, 0, ini->count);
    free(ini->lines);
}

/* Reads the file into lines; a missing file gives no lines and returns 0. */
static int load(const char *path, Ini *ini)
{
    char *file = unix_path(path);
    FILE *f = fopen(file, "rb");
    free(file);
    ini->lines = NULL;
    ini->count = 0;
    if (!f) return 0;

    size_t size = 0, cap = 4096, n;
    char *raw = malloc(cap);
    while ((n = fread(raw + size, 1, cap - size, f)) > 0) {
        size += n;
        if (size == cap) raw = realloc(raw, cap *= 2);
    }
    fclose(f);

    size_t len;
    char *text = convert(raw, size, "CP932", "UTF-8", &len);
    free(raw);
    for (char *start = text; start < text + len;) {
        char *end = memchr(start, '\n', text + len - start);
        char *next = end ? end + 1 : text + len;
        if (!end) end = text + len;
        if (end > start && end[-1] == '\r') end--;
        add_line(ini, ini->count, start, end - start);
        start = next;
    }
    free(text);
    return 1;
}

static int save(const char *path, const Ini *ini)
{
    size_t size = 1;
    for (int i = 0; i < ini->count; i++) size += strlen(ini->lines[i]) + 2;
    char *text = malloc(size), *dst = text;
    for (int i = 0; i < ini->count; i++) dst += sprintf(dst, "%s\r\n", ini->lines[i]);

    size_t len;
    char *raw = convert(text, dst - text, "UTF-8", "CP932", &len);
    free(text);
    char *file = unix_path(path);
    FILE *f = fopen(file, "wb");
    free(file);
    int ok = f && fwrite(raw, 1, len, f) == len;
    if (f) ok = fclose(f) == 0 && ok;
    free(raw);
    return ok;
}

/* Copies text between start and end without the blanks around it. */
static char *trimmed(const char *start, const char *end)
{
    while (start < end && (*start == ' ' || *start == '\t')) start++;
    while (end > start && (end[-1] == ' ' || end[-1] == '\t')) end--;
    return strndup(start, end - start);
}

/* The section name when the line is a section line, else NULL. */
static char *section_name(const char *line)
{
    while (*line == ' ' || *line == '\t') line++;
    const char *close = strchr(line, ']');
    return *line == '[' && close ? trimmed(line + 1, close) : NULL;
}

/* Index of the section line, or -1; *end is set to the line after the section's last line. */
static int find_section(const Ini *ini, const char *section, int *end)
{
    int found = -1;
    for (int i = 0; i < ini->count; i++) {
        char *name = section_name(ini->lines[i]);
        if (!name) continue;
        int match = strcasecmp(name, section) == 0;
        free(name);
        if (found >= 0) {
            *end = i;
            return found;
        }
        if (match) found = i;
    }
    *end = ini->count;
    return found;
}

/* Index of the key's line in the section, or -1; *value is set to its trimmed value. */
static int find_key(const Ini *ini, const char *section, const char *key, char **value)
{
    int end, start = find_section(ini, section, &end);
    if (start < 0) return -1;
    for (int i = start + 1; i < end; i++) {
        const char *line = ini->lines[i], *eq = strchr(line, '=');
        if (!eq || *line == ';') continue;
        char *name = trimmed(line, eq);
        int match = strcasecmp(name, key) == 0;
        free(name);
        if (match) {
            if (value) *value = trimmed(eq + 1, eq + strlen(eq));
            return i;
        }
    }
    return -1;
}

/* The key's value (to be freed), or NULL where the file, the section or the key is missing. */
static char *lookup(const char *section, const char *key, const char *path)
{
    Ini ini;
    char *value = NULL;
    if (section && key && load(path, &ini)) {
        find_key(&ini, section, key, &value);
        free_ini(&ini);
    }
    return value;
}

int GetPrivateProfileString(const char *section, const char *key, const char *defaultText, char *buffer, int size,
                            const char *path)
{
    if (size <= 0) return 0;
    char *value = lookup(section, key, path);
    const char *text = value ? value : defaultText ? defaultText : "";
    size_t len = strlen(text);
    if (len > (size_t)size - 1) {
        len = size - 1;
        while (len > 0 && ((unsigned char)text[len] & 0xC0) == 0x80) len--; /* no split UTF-8 character */
    }
    memcpy(buffer, text, len);
    buffer[len] = '\0';
    free(value);
    return (int)len;
}

int GetPrivateProfileInt(const char *section, const char *key, int defaultValue, const char *path)
{
    char *value = lookup(section, key, path);
    if (!value) return defaultValue;
    int result = (int)strtol(value, NULL, 10); /* the leading signed number; 0 where there is none */
    free(value);
    return result;
}

int WritePrivateProfileString(const char *section, const char *key, const char *value, const char *path)
{
    if (!section) return 0;
    Ini ini;
    load(path, &ini);
    int end, start = find_section(&ini, section, &end);
    int line = start >= 0 && key ? find_key(&ini, section, key, NULL) : -1;

    if (!key || !value) { /* a null key deletes the section, a null value the key */
        int from = key ? line : start, to = key ? line + 1 : end;
        if (from < 0) {
            free_ini(&ini);
            return 1;
        }
        remove_lines(&ini, from, to);
    } else {
        size_t len = strlen(key) + strlen(value) + 1;
        char *entry = malloc(len + 1);
        sprintf(entry, "%s=%s", key, value);
        if (line >= 0) { /* replaced where it stands */
            free(ini.lines[line]);
            ini.lines[line] = entry;
        } else {
            if (start < 0) { /* a new section at the end of the file */
                char *header = malloc(strlen(section) + 3);
                sprintf(header, "[%s]", section);
                add_line(&ini, ini.count, header, strlen(header));
                free(header);
                end = ini.count;
            } else { /* a new key after the section's last line that is not blank */
                while (end > start + 1 && ini.lines[end - 1][strspn(ini.lines[end - 1], " \t")] == '\0') end--;
            }
            add_line(&ini, end, entry, len);
            free(entry);
        }
    }
    int ok = save(path, &ini);
    free_ini(&ini);
    return ok;
}
