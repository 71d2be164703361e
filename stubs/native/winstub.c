/*
 * Stand-in for the Windows DLL entry points that DiveLogBook calls (no Windows DLLs here):
 *  - KERNEL32.DLL GetPrivateProfileString / WritePrivateProfileString, which read and write the
 *    DC_*.ini files beside the program (DiveLogBookLib/src/DC_frame.vb, DC_site.vb, DC_graph.vb);
 *  - user32.dll FindWindow, SetForegroundWindow, GetForegroundWindow, GetWindowThreadProcessId,
 *    AttachThreadInput, SetActiveWindow (DiveLogBook/src/My/MyApplication.Designer.vb), which
 *    here find no window.
 * Built as libwinstub.so by DiveLogBookLib/src/DiveLogBookLib.vbproj and mapped to both DLL
 * names by <dllmap> in DiveLogBookLib.dll.config and DiveLogBook.exe.config.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* Where a key sits in an ini file: offsets into its text, -1 when absent. */
struct hit {
    long sec_end;          /* end of the section's last non-blank line */
    long line, line_end;   /* the key's line */
    const char *val, *val_end;
};

/* The callers pass Windows paths such as "/app/bin\DC_product.ini". */
static char *unix_path(const char *path)
{
    char *p = strdup(path), *c;

    for (c = p; *c; c++)
        if (*c == '\\')
            *c = '/';
    return p;
}

static char *read_file(const char *path, long *len)
{
    FILE *f = fopen(path, "rb");
    char *buf;

    *len = 0;
    if (!f)
        return NULL;
    fseek(f, 0, SEEK_END);
    *len = ftell(f);
    fseek(f, 0, SEEK_SET);
    buf = malloc(*len + 1);
    *len = (long)fread(buf, 1, *len, f);
    fclose(f);
    return buf;
}

static void trim(const char **s, const char **e)
{
    while (*s < *e && strchr(" \t\r", **s))
        (*s)++;
    while (*e > *s && strchr(" \t\r", (*e)[-1]))
        (*e)--;
}

/* Section and key names compare without regard to case. */
static int same(const char *s, const char *e, const char *name)
{
    return (size_t)(e - s) == strlen(name) && strncasecmp(s, name, e - s) == 0;
}

/* Looks for key in the first [section] of the text. */
static void find(const char *buf, long len, const char *section, const char *key, struct hit *h)
{
    const char *p = buf, *end = buf + len;
    int in = 0;

    h->sec_end = h->line = -1;
    while (p < end) {
        const char *eol = memchr(p, '\n', end - p);
        const char *next = eol ? eol + 1 : end;
        const char *s = p, *e = eol ? eol : end;

        trim(&s, &e);
        if (s < e && *s == '[') {
            const char *n = s + 1, *ne = memchr(n, ']', e - n);

            if (in)
                break;
            if (!ne)
                ne = e;
            trim(&n, &ne);
            in = same(n, ne, section);
            if (in)
                h->sec_end = next - buf;
        } else if (in && s < e) {
            const char *k = s, *ke = memchr(s, '=', e - s);

            h->sec_end = next - buf;
            if (*s != ';' && ke && h->line < 0) {
                const char *v = ke + 1, *ve = e;

                trim(&k, &ke);
                trim(&v, &ve);
                if (same(k, ke, key)) {
                    h->line = p - buf;
                    h->line_end = next - buf;
                    h->val = v;
                    h->val_end = ve;
                }
            }
        }
        p = next;
    }
}

int GetPrivateProfileString(const char *app, const char *key, const char *def,
                            char *ret, int size, const char *file)
{
    char *path = unix_path(file);
    long len;
    char *buf = read_file(path, &len);
    const char *v = def ? def : "", *ve = v + strlen(v);
    struct hit h;
    int n;

    while (ve > v && ve[-1] == ' ')
        ve--;
    if (buf) {
        find(buf, len, app, key, &h);
        if (h.line >= 0) {
            v = h.val;
            ve = h.val_end;
            if (ve - v >= 2 && (*v == '"' || *v == '\'') && ve[-1] == *v) {
                v++;
                ve--;
            }
        }
    }
    n = 0;
    if (size > 0) {
        n = ve - v < size - 1 ? (int)(ve - v) : size - 1;
        memcpy(ret, v, n);
        ret[n] = '\0';
    }
    free(buf);
    free(path);
    return n;
}

/* Creates the file, the section or the key as needed, or replaces the key's value. */
int WritePrivateProfileString(const char *app, const char *key, const char *str, const char *file)
{
    char *path = unix_path(file);
    long len, at;
    char *buf = read_file(path, &len);
    const char *nl = buf && memchr(buf, '\r', len) ? "\r\n" : "\n";
    FILE *f;
    struct hit h;

    find(buf ? buf : "", len, app, key, &h);
    f = fopen(path, "wb");
    free(path);
    if (!f) {
        free(buf);
        return 0;
    }
    at = h.line >= 0 ? h.line : h.sec_end >= 0 ? h.sec_end : len;
    fwrite(buf ? buf : "", 1, at, f);
    if (at > 0 && buf[at - 1] != '\n')
        fputs(nl, f);
    if (h.sec_end < 0)
        fprintf(f, "[%s]%s", app, nl);
    fprintf(f, "%s=%s%s", key, str, nl);
    if (h.line >= 0)
        at = h.line_end;
    fwrite(buf ? buf + at : "", 1, len - at, f);
    free(buf);
    return fclose(f) == 0;
}

void *FindWindow(const char *lpClassName, const char *lpWindowName)
{
    return NULL;
}

int SetForegroundWindow(void *hWnd)
{
    return 0;
}

void *GetForegroundWindow(void)
{
    return NULL;
}

void *GetWindowThreadProcessId(void *hWnd, void *lpdwProcessId)
{
    return NULL;
}

void *AttachThreadInput(void *hAttach, void *hAttachTo, int fAttach)
{
    return NULL;
}

void *SetActiveWindow(void *hWnd)
{
    return NULL;
}
