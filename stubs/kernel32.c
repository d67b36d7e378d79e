/*
 * Stand-in for the two INI file functions that ModMainvb declares from Windows' kernel32
 * (GetPrivateProfileString, WritePrivateProfileString), which Mono on Linux does not have.
 * Built with gcc as libkernel32.so beside the exe; Mono looks the functions up by these names
 * and passes strings as UTF-8. Section and key names match without regard to case, a missing
 * key gives the default, the value is cut to the buffer and its length returned, and writing
 * creates the file, section or key or replaces the value. Backslashes in paths become '/'.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

typedef struct { char **line; int cnt; } IniFile;

static char *dup_path(const char *path)
{
    char *p = strdup(path ? path : ""), *c;
    for (c = p; *c; c++)
        if (*c == '\\') *c = '/';
    return p;
}

static void ini_read(const char *path, IniFile *ini)
{
    char *fn = dup_path(path), *text = NULL, *p;
    FILE *fp = fopen(fn, "rb");
    long len = 0;
    ini->line = NULL;
    ini->cnt = 0;
    free(fn);
    if (fp == NULL) return;
    fseek(fp, 0, SEEK_END);
    len = ftell(fp);
    fseek(fp, 0, SEEK_SET);
    text = calloc(len + 1, 1);
    len = (long)fread(text, 1, len, fp);
    fclose(fp);
    ini->line = calloc(len + 2, sizeof(char *));
    for (p = text; len > 0; ) {
        char *eol = strchr(p, '\n');
        if (eol) *eol = '\0';
        if (*p && p[strlen(p) - 1] == '\r') p[strlen(p) - 1] = '\0';
        ini->line[ini->cnt++] = strdup(p);
        if (!eol || !eol[1]) break;
        p = eol + 1;
    }
    free(text);
}

static void ini_free(IniFile *ini)
{
    int i;
    for (i = 0; i < ini->cnt; i++) free(ini->line[i]);
    free(ini->line);
}

/* Copies s without leading and trailing blanks into out (at most n bytes); returns out. */
static char *trim_to(const char *s, size_t n, char *out)
{
    while (n > 0 && isspace((unsigned char)*s)) { s++; n--; }
    while (n > 0 && isspace((unsigned char)s[n - 1])) n--;
    memcpy(out, s, n);
    out[n] = '\0';
    return out;
}

/* A section header "[name]" gives 1 and its name in out; any other line gives 0. */
static int is_section(const char *line, char *out)
{
    char tmp[1024];
    char *t = trim_to(line, strlen(line) < 1023 ? strlen(line) : 1023, tmp), *end;
    if (t[0] != '[' || (end = strchr(t, ']')) == NULL) return 0;
    trim_to(t + 1, end - t - 1, out);
    return 1;
}

/* A "key=value" line with a matching key gives the offset of its value; any other line -1. */
static int key_value(const char *line, const char *key)
{
    char tmp[1024];
    const char *eq = strchr(line, '=');
    size_t n;
    if (eq == NULL) return -1;
    n = eq - line < 1023 ? (size_t)(eq - line) : 1023;
    if (strcasecmp(trim_to(line, n, tmp), key) != 0) return -1;
    return (int)(eq - line) + 1;
}

int GetPrivateProfileString(const char *sec, const char *key, const char *def,
                            char *buf, unsigned int size, const char *file)
{
    IniFile ini;
    char name[1024], value[4096];
    const char *val = def ? def : "";
    int i, in_sec = 0, off;
    size_t n;

    ini_read(file, &ini);
    for (i = 0; i < ini.cnt; i++) {
        if (is_section(ini.line[i], name)) {
            in_sec = sec && strcasecmp(name, sec) == 0;
        } else if (in_sec && key && (off = key_value(ini.line[i], key)) >= 0) {
            const char *v = ini.line[i] + off;
            val = trim_to(v, strlen(v) < sizeof(value) - 1 ? strlen(v) : sizeof(value) - 1, value);
            break;
        }
    }
    if (size == 0 || buf == NULL) { ini_free(&ini); return 0; }
    n = strlen(val);
    if (n > size - 1) {
        n = size - 1;
        while (n > 0 && ((unsigned char)val[n] & 0xC0) == 0x80) n--;
    }
    memcpy(buf, val, n);
    buf[n] = '\0';
    ini_free(&ini);
    return (int)n;
}

int WritePrivateProfileString(const char *sec, const char *key, const char *str, const char *file)
{
    IniFile ini;
    char name[1024], *fn;
    int i, in_sec = 0, sec_end = -1, hit = -1;
    FILE *fp;

    if (sec == NULL || key == NULL) return 0;
    ini_read(file, &ini);
    for (i = 0; i < ini.cnt && hit < 0; i++) {
        if (is_section(ini.line[i], name)) {
            in_sec = strcasecmp(name, sec) == 0;
            if (in_sec) sec_end = i;
        } else if (in_sec) {
            if (key_value(ini.line[i], key) >= 0) hit = i;
            else if (ini.line[i][strspn(ini.line[i], " \t")] != '\0') sec_end = i;
        }
    }
    fn = dup_path(file);
    fp = fopen(fn, "wb");
    free(fn);
    if (fp == NULL) { ini_free(&ini); return 0; }
    for (i = 0; i < ini.cnt; i++) {
        if (i == hit) fprintf(fp, "%s=%s\r\n", key, str ? str : "");
        else fprintf(fp, "%s\r\n", ini.line[i]);
        if (hit < 0 && i == sec_end) fprintf(fp, "%s=%s\r\n", key, str ? str : "");
    }
    if (sec_end < 0) fprintf(fp, "[%s]\r\n%s=%s\r\n", sec, key, str ? str : "");
    fclose(fp);
    ini_free(&ini);
    return 1;
}
