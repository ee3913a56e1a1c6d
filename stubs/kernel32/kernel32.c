/* Stand-in for the Windows profile API of kernel32.dll (GetPrivateProfileString and
 * WritePrivateProfileString), which Mono does not have. src/App.config maps "kernel32.dll" to
 * this library, built as libkernel32.so into the program's folder. It works on plain INI text
 * files ("[Section]" lines, then "key=value" lines); names match without regard to case. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

/* Reads the whole file; NULL when it does not exist. */
static char *load(const char *file)
{
    FILE *f = fopen(file, "rb");
    if (!f) return NULL;
    fseek(f, 0, SEEK_END);
    long n = ftell(f);
    fseek(f, 0, SEEK_SET);
    char *buf = malloc(n + 1);
    buf[fread(buf, 1, n, f)] = 0;
    fclose(f);
    return buf;
}

/* Next line of *p, without its CR/LF, into line; 0 at the end of the text. */
static int next_line(char **p, char *line, size_t size)
{
    if (!**p) return 0;
    size_t n = strcspn(*p, "\r\n");
    snprintf(line, size, "%.*s", (int)n, *p);
    *p += n;
    if (**p == '\r') (*p)++;
    if (**p == '\n') (*p)++;
    return 1;
}

/* The section's name when line is "[name]", else NULL. */
static char *section_of(char *line)
{
    char *end = strchr(line, ']');
    if (line[0] != '[' || !end) return NULL;
    *end = 0;
    return line + 1;
}

/* Splits "key=value" into trimmed key and value; 0 for a line that is no entry. */
static int entry_of(char *line, char **key, char **value)
{
    char *eq = strchr(line, '=');
    if (!eq) return 0;
    *eq = 0;
    *key = line + strspn(line, " \t");
    for (char *e = eq; e > *key && (e[-1] == ' ' || e[-1] == '\t'); e--) e[-1] = 0;
    *value = eq + 1 + strspn(eq + 1, " \t");
    return 1;
}

int GetPrivateProfileString(const char *app, const char *key, const char *def, char *ret, int size, const char *file)
{
    char *text = load(file), *p = text, line[4096], *k, *v, *name;
    int in = 0, n = 0;
    if (size <= 0) { free(text); return 0; }
    ret[0] = 0;
    while (text && next_line(&p, line, sizeof line)) {
        if ((name = section_of(line))) { in = strcasecmp(name, app) == 0; continue; }
        if (!in || !entry_of(line, &k, &v)) continue;
        if (!key) {
            /* Key names, each ended by a null, the list by a second null. */
            int len = strlen(k);
            if (n + len + 2 > size) break;
            memcpy(ret + n, k, len + 1);
            n += len + 1;
            ret[n] = 0;
        } else if (strcasecmp(k, key) == 0) {
            snprintf(ret, size, "%s", v);
            free(text);
            return strlen(ret);
        }
    }
    free(text);
    if (key) {
        snprintf(ret, size, "%s", def ? def : "");
        return strlen(ret);
    }
    return n;
}

int WritePrivateProfileString(const char *app, const char *key, const char *str, const char *file)
{
    char *text = load(file), *p = text ? text : "", *start, line[4096], copy[4096], *k, *v, *name;
    char *insert = NULL;   /* where a new entry goes: after the last entry of the section */
    char *replace = NULL, *replace_end = NULL;
    int in = 0;
    while (start = p, next_line(&p, line, sizeof line)) {
        strcpy(copy, line);
        if ((name = section_of(copy))) {
            if (in) break;
            if ((in = strcasecmp(name, app) == 0)) insert = p;
            continue;
        }
        if (!in) continue;
        if (entry_of(copy, &k, &v)) {
            insert = p;
            if (strcasecmp(k, key) == 0) { replace = start; replace_end = p; break; }
        }
    }
    FILE *f = fopen(file, "wb");
    if (!f) { free(text); return 0; }
    if (replace) {
        fprintf(f, "%.*s%s=%s\r\n%s", (int)(replace - (text)), text, key, str, replace_end);
    } else if (insert) {
        if (insert > text && insert[-1] != '\n') fprintf(f, "%.*s\r\n", (int)(insert - text), text);
        else fprintf(f, "%.*s", (int)(insert - text), text);
        fprintf(f, "%s=%s\r\n%s", key, str, insert);
    } else {
        size_t n = strlen(p = text ? text : "");
        fprintf(f, "%s%s[%s]\r\n%s=%s\r\n", p, n && p[n - 1] != '\n' ? "\r\n" : "", app, key, str);
    }
    fclose(f);
    free(text);
    return 1;
}
