/* Stand-in for the Windows kernel32 INI-file functions (GetPrivateProfileString,
 * WritePrivateProfileString, GetPrivateProfileInt), which Mono on Linux lacks.
 * Built into libwinapi.so; each assembly that declares these imports maps "kernel32"
 * to it with a <dllmap> in its .dll.config / .exe.config. Paths may use backslashes. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <alloca.h>

typedef struct { char **lines; int n; } ini_t;

static char *unixpath(const char *p) {
    char *s = strdup(p ? p : "");
    for (char *c = s; *c; c++) if (*c == '\\') *c = '/';
    return s;
}

static void ini_load(const char *file, ini_t *ini) {
    ini->lines = NULL; ini->n = 0;
    char *path = unixpath(file);
    FILE *f = fopen(path, "rb");
    free(path);
    if (!f) return;
    char buf[65536];
    while (fgets(buf, sizeof buf, f)) {
        size_t l = strlen(buf);
        while (l && (buf[l - 1] == '\n' || buf[l - 1] == '\r')) buf[--l] = 0;
        ini->lines = realloc(ini->lines, sizeof(char *) * (ini->n + 1));
        ini->lines[ini->n++] = strdup(buf);
    }
    fclose(f);
}

static void ini_free(ini_t *ini) {
    for (int i = 0; i < ini->n; i++) free(ini->lines[i]);
    free(ini->lines);
}

static char *trim(char *s) {
    while (*s && isspace((unsigned char)*s)) s++;
    char *e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* section name of a line "[name]", copied into out; 0 when the line is no section head */
static int section_of(const char *line, char *out, size_t n) {
    char tmp[4096];
    snprintf(tmp, sizeof tmp, "%s", line);
    char *s = trim(tmp);
    if (*s != '[') return 0;
    char *e = strchr(s, ']');
    if (!e) return 0;
    *e = 0;
    snprintf(out, n, "%s", trim(s + 1));
    return 1;
}

/* key and value of a line "key=value"; 0 when it has none */
static int key_of(const char *line, char *key, size_t kn, char *val, size_t vn) {
    char tmp[65536];
    snprintf(tmp, sizeof tmp, "%s", line);
    char *s = trim(tmp);
    if (*s == ';' || *s == '[') return 0;
    char *eq = strchr(s, '=');
    if (!eq) return 0;
    *eq = 0;
    snprintf(key, kn, "%s", trim(s));
    char *v = trim(eq + 1);
    size_t l = strlen(v);
    if (l >= 2 && (v[0] == '"' || v[0] == '\'') && v[l - 1] == v[0]) { v[l - 1] = 0; v++; }
    if (val) snprintf(val, vn, "%s", v);
    return 1;
}

static int copy_out(char *buf, int size, const char *s) {
    if (!buf || size <= 0) return 0;
    int l = (int)strlen(s);
    if (l > size - 1) l = size - 1;
    memcpy(buf, s, l);
    buf[l] = 0;
    return l;
}

/* a list of names, each ended by NUL, the list by a second NUL */
static int copy_list(char *buf, int size, char **names, int n) {
    if (!buf || size <= 0) return 0;
    int pos = 0;
    for (int i = 0; i < n; i++) {
        int l = (int)strlen(names[i]);
        if (pos + l + 2 > size) {
            if (size >= 2) { buf[size - 2] = 0; buf[size - 1] = 0; return size - 2; }
            buf[0] = 0; return 0;
        }
        memcpy(buf + pos, names[i], l);
        pos += l;
        buf[pos++] = 0;
    }
    buf[pos] = 0;
    if (pos == 0 && size >= 2) buf[1] = 0;
    return pos;
}

long GetPrivateProfileStringA(const char *section, const char *key, const char *def, char *buf, int size, const char *file) {
    ini_t ini; ini_load(file, &ini);
    char cur[4096] = "", k[4096], v[65536];
    int in = 0, r = -1, cnt = 0;
    char **names = NULL;
    for (int i = 0; i < ini.n; i++) {
        if (section_of(ini.lines[i], cur, sizeof cur)) {
            in = section && strcasecmp(cur, section) == 0;
            if (!section) { names = realloc(names, sizeof(char *) * (cnt + 1)); names[cnt++] = strdup(cur); }
            continue;
        }
        if (!in || !key_of(ini.lines[i], k, sizeof k, v, sizeof v)) continue;
        if (!key) { names = realloc(names, sizeof(char *) * (cnt + 1)); names[cnt++] = strdup(k); }
        else if (strcasecmp(k, key) == 0) { r = copy_out(buf, size, v); break; }
    }
    if (!section || !key) r = copy_list(buf, size, names, cnt);
    else if (r < 0) {
        char d[65536];
        snprintf(d, sizeof d, "%s", def ? def : "");
        r = copy_out(buf, size, trim(d));
    }
    for (int i = 0; i < cnt; i++) free(names[i]);
    free(names);
    ini_free(&ini);
    return r;
}

long GetPrivateProfileString(const char *s, const char *k, const char *d, char *b, int n, const char *f) {
    return GetPrivateProfileStringA(s, k, d, b, n, f);
}

int GetPrivateProfileIntA(const char *section, const char *key, int def, const char *file) {
    char buf[64];
    if (GetPrivateProfileStringA(section, key, "", buf, sizeof buf, file) <= 0) return def;
    return atoi(buf);
}

int GetPrivateProfileInt(const char *s, const char *k, int d, const char *f) { return GetPrivateProfileIntA(s, k, d, f); }

long WritePrivateProfileStringA(const char *section, const char *key, const char *value, const char *file) {
    if (!section) return 0;
    ini_t ini; ini_load(file, &ini);
    char cur[4096], k[4096];
    int start = -1, end = ini.n, hit = -1;
    for (int i = 0; i < ini.n; i++) {
        if (section_of(ini.lines[i], cur, sizeof cur)) {
            if (start >= 0) { end = i; break; }
            if (strcasecmp(cur, section) == 0) start = i;
        } else if (start >= 0 && key && hit < 0 && key_of(ini.lines[i], k, sizeof k, NULL, 0) && strcasecmp(k, key) == 0) {
            hit = i;
        }
    }
    char *path = unixpath(file);
    FILE *f = fopen(path, "wb");
    free(path);
    if (!f) { ini_free(&ini); return 0; }
    for (int i = 0; i < ini.n; i++) {
        if (start >= 0 && !key && i >= start && i < end) continue;          /* delete the section */
        if (i == hit) {
            if (value) fprintf(f, "%s=%s\r\n", key, value);                 /* replace or delete the key */
            continue;
        }
        /* a new key goes after the section's last non-blank line */
        fprintf(f, "%s\r\n", ini.lines[i]);
        if (start >= 0 && key && value && hit < 0) {
            int last = end - 1;
            while (last > start && trim(strcpy(alloca(strlen(ini.lines[last]) + 1), ini.lines[last]))[0] == 0) last--;
            if (i == last) fprintf(f, "%s=%s\r\n", key, value);
        }
    }
    if (start < 0 && key && value) fprintf(f, "[%s]\r\n%s=%s\r\n", section, key, value);
    fclose(f);
    ini_free(&ini);
    return 1;
}

long WritePrivateProfileString(const char *s, const char *k, const char *v, const char *f) {
    return WritePrivateProfileStringA(s, k, v, f);
}
