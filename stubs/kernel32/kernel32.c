/* Stand-in for the Windows Kernel32 profile functions GetPrivateProfileStringA and
   WritePrivateProfileStringA (INI files), for the plug-in's Declare ... Lib "Kernel32" under Mono.
   Section and key names and the file path are case-insensitive; backslashes separate folders. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>
#include <dirent.h>
#include <sys/stat.h>

/* Resolves each component of path case-insensitively against the file system. */
static void resolve(const char *path, char *out, size_t n)
{
    char p[4096], *tok, *save;
    struct stat st;
    snprintf(p, sizeof p, "%s", path);
    for (char *c = p; *c; c++) if (*c == '\\') *c = '/';
    snprintf(out, n, "%s", p[0] == '/' ? "" : ".");
    for (tok = strtok_r(p, "/", &save); tok; tok = strtok_r(NULL, "/", &save)) {
        size_t len = strlen(out);
        snprintf(out + len, n - len, "/%s", tok);
        if (stat(out, &st) == 0) continue;
        out[len] = 0;
        DIR *d = opendir(len ? out : "/");
        struct dirent *e;
        const char *name = tok;
        while (d && (e = readdir(d))) if (!strcasecmp(e->d_name, tok)) { name = e->d_name; break; }
        snprintf(out + len, n - len, "/%s", name);
        if (d) closedir(d);
    }
}

static char *slurp(const char *file, long *len)
{
    FILE *f = fopen(file, "rb");
    char *b;
    *len = 0;
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    *len = ftell(f);
    fseek(f, 0, SEEK_SET);
    b = malloc(*len + 1);
    *len = fread(b, 1, *len, f);
    b[*len] = 0;
    fclose(f);
    return b;
}

/* Trims [*s, *e) of blanks. */
static void trim(const char **s, const char **e)
{
    while (*s < *e && isspace((unsigned char)**s)) (*s)++;
    while (*e > *s && isspace((unsigned char)(*e)[-1])) (*e)--;
}

static int same(const char *s, const char *e, const char *name)
{
    size_t n = strlen(name);
    return (size_t)(e - s) == n && !strncasecmp(s, name, n);
}

/* One line [s, eol) and its end with the line break, next. Returns 1 for a section header
   (name in [ns, ne)), 2 for a key line (key in [ns, ne), value in [vs, ve)), 0 otherwise. */
static int line(const char *s, const char **next, const char **ns, const char **ne,
                const char **vs, const char **ve)
{
    const char *eol = strchr(s, '\n'), *b = s, *eq;
    *next = eol ? eol + 1 : s + strlen(s);
    if (!eol) eol = *next;
    while (b < eol && isspace((unsigned char)*b)) b++;
    if (b < eol && *b == '[') {
        const char *c = memchr(b, ']', eol - b);
        *ns = b + 1; *ne = c ? c : eol;
        trim(ns, ne);
        return 1;
    }
    eq = memchr(s, '=', eol - s);
    if (!eq) return 0;
    *ns = s; *ne = eq; *vs = eq + 1; *ve = eol;
    trim(ns, ne);
    trim(vs, ve);
    if (*ve - *vs >= 2 && (**vs == '"' || **vs == '\'') && (*ve)[-1] == **vs) { (*vs)++; (*ve)--; }
    return 2;
}

/* The length the caller cuts its buffer to: in characters, as Mono hands the UTF-8 text back. */
static int chars(const char *s, int n)
{
    int c = 0;
    while (n--) c += (*s++ & 0xC0) != 0x80;
    return c;
}

int GetPrivateProfileStringA(const char *sec, const char *key, const char *def,
                             char *buf, int size, const char *file)
{
    char path[4096];
    const char *p, *next, *ns, *ne, *vs, *ve;
    long len;
    int n = 0, in = 0, t;
    char *data;
    if (!buf || size <= 0) return 0;
    resolve(file, path, sizeof path);
    data = slurp(path, &len);
    if (data && (!sec || !key)) {   /* list of section or key names, each ending in NUL */
        for (p = data; *p; p = next) {
            t = line(p, &next, &ns, &ne, &vs, &ve);
            if (t == 1) in = sec && same(ns, ne, sec);
            if ((!sec && t == 1) || (sec && in && t == 2)) {
                while (ns < ne && n < size - 2) buf[n++] = *ns++;
                if (n < size - 1) buf[n++] = 0;
            }
        }
        free(data);
        buf[n] = 0;
        return n && n > size - 2 ? size - 2 : n;
    }
    if (!sec || !key) { buf[0] = buf[size > 1] = 0; return 0; }
    for (p = data; p && *p; p = next) {
        t = line(p, &next, &ns, &ne, &vs, &ve);
        if (t == 1) in = same(ns, ne, sec);
        else if (t == 2 && in && same(ns, ne, key)) { def = NULL; break; }
    }
    if (def || !p || !*p) {     /* key missing: the default, blanks trimmed */
        vs = def ? def : "";
        ve = vs + strlen(vs);
        trim(&vs, &ve);
    }
    n = ve - vs < size - 1 ? (int)(ve - vs) : size - 1;
    memcpy(buf, vs, n);
    buf[n] = 0;
    free(data);
    return chars(buf, n);
}

int WritePrivateProfileStringA(const char *sec, const char *key, const char *val, const char *file)
{
    char path[4096];
    const char *p, *next, *ns, *ne, *vs, *ve, *eol;
    const char *cut = NULL, *cut_end = NULL, *ins = NULL;  /* part replaced, where to insert */
    long len;
    int in = 0, t;
    char *data;
    FILE *f;
    if (!sec) return 0;
    resolve(file, path, sizeof path);
    data = slurp(path, &len);
    if (!data) data = calloc(1, 1);
    eol = strstr(data, "\r\n") ? "\r\n" : "\n";
    for (p = data; *p; p = next) {
        t = line(p, &next, &ns, &ne, &vs, &ve);
        if (t == 1) {
            if (in) break;
            if ((in = same(ns, ne, sec))) { ins = next; if (!key) cut = p; }
        } else if (in && key && t == 2 && same(ns, ne, key)) {
            cut = p; cut_end = next;
            break;
        }
        if (in && t) ins = next;
    }
    if (!key) cut_end = p;
    if (!(f = fopen(path, "wb"))) { free(data); return 0; }
    if (cut) {                  /* key or section deleted, or key replaced */
        fwrite(data, 1, cut - data, f);
        if (key && val) fprintf(f, "%s=%s%s", key, val, eol);
        fputs(cut_end, f);
    } else if (key && val) {    /* new key, in its section or in a new one at the end */
        if (!ins) ins = data + len;
        fwrite(data, 1, ins - data, f);
        if (ins > data && ins[-1] != '\n') fputs(eol, f);
        if (!in) fprintf(f, "[%s]%s", sec, eol);
        fprintf(f, "%s=%s%s", key, val, eol);
        fputs(ins, f);
    } else fputs(data, f);
    free(data);
    return fclose(f) == 0;
}
