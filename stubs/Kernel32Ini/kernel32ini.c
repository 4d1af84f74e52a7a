/* Stand-in for the profile-string functions of kernel32.dll (Windows), for 004_Setup under Mono:
   the program's App.config maps kernel32.dll to this library, which Setup.vbproj builds with gcc.
   It reads the INI file itself, by Windows' rules: '\' separates folders, section and
   key names match in any case, spaces around names and values are dropped, and lines starting
   with ';' are comments. Strings come as UTF-8 (CharSet.Auto under Mono), so sizes count bytes.
   It holds the two functions of modWin32API that the program calls (through IniFile). */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define LINE 4096
typedef struct { int n; char **line; } ini_t;
typedef struct { char *buf; unsigned size, len; } out_t;

static void load(ini_t *f, const char *file) {
  char buf[LINE], path[LINE], *s;
  FILE *fp;
  f->n = 0;
  f->line = NULL;
  snprintf(path, LINE, "%s", file);
  for (s = path; *s; s++) if (*s == '\\') *s = '/';
  if (!(fp = fopen(path, "r"))) return;
  while (fgets(buf, LINE, fp)) {
    buf[strcspn(buf, "\r\n")] = 0;
    f->line = realloc(f->line, (f->n + 1) * sizeof(char *));
    f->line[f->n++] = strdup(buf);
  }
  fclose(fp);
}

static void unload(ini_t *f) {
  while (f->n) free(f->line[--f->n]);
  free(f->line);
}

/* Copies the len characters at s into out, without the spaces around them. */
static char *trim(const char *s, size_t len, char *out) {
  while (len && isspace((unsigned char)*s)) s++, len--;
  while (len && isspace((unsigned char)s[len - 1])) len--;
  memcpy(out, s, len);
  out[len] = 0;
  return out;
}

/* The name of the section that line i opens, or NULL. */
static char *header(ini_t *f, int i, char *name) {
  char t[LINE], *end;
  trim(f->line[i], strlen(f->line[i]), t);
  if (t[0] != '[' || !(end = strchr(t, ']'))) return NULL;
  return trim(t + 1, end - t - 1, name);
}

/* Splits line i into key and value; 0 for a blank line, a comment, a header or a line with no '='. */
static int entry(ini_t *f, int i, char *key, char *val) {
  const char *l = f->line[i], *eq = strchr(l, '=');
  char t[LINE];
  trim(l, strlen(l), t);
  if (!t[0] || t[0] == ';' || t[0] == '[' || !eq) return 0;
  trim(l, eq - l, key);
  trim(eq + 1, strlen(eq + 1), val);
  return 1;
}

/* The header line of section app, or -1; *end is the line after the section. */
static int section(ini_t *f, const char *app, int *end) {
  char name[LINE];
  int i, at = -1;
  for (i = 0; i < f->n; i++)
    if (header(f, i, name)) {
      if (at >= 0) break;
      if (!strcasecmp(name, app)) at = i;
    }
  *end = i;
  return at;
}

/* 1 if section app holds key (its value in val), else 0. */
static int find(ini_t *f, const char *app, const char *key, char *val) {
  char k[LINE];
  int i, end, at = section(f, app, &end);
  for (i = at + 1; at >= 0 && i < end; i++)
    if (entry(f, i, k, val) && !strcasecmp(k, key)) return 1;
  return 0;
}

/* Adds s with its null to a list that ends with a second null; the first string that does not
   fit ends the list, as on Windows. */
static void add(out_t *o, const char *s) {
  size_t k = strlen(s) + 1;
  if (o->len + k < o->size) memcpy(o->buf + o->len, s, k), o->len += k;
  else o->size = o->len + 1;
}

static int done(out_t *o) {
  if (o->size) o->buf[o->len] = 0;
  return o->len;
}

int GetPrivateProfileInt(const char *app, const char *key, int def, const char *file) {
  ini_t f;
  char v[LINE];
  int found;
  load(&f, file);
  found = find(&f, app, key, v);
  unload(&f);
  return found ? (int)strtol(v, NULL, 10) : def;
}

/* The key=value entries of section app, in file order. */
int GetPrivateProfileSection(const char *app, char *buf, unsigned size, const char *file) {
  ini_t f;
  out_t o = {buf, size, 0};
  char k[LINE], v[LINE], kv[2 * LINE + 1];
  int i, end, at;
  load(&f, file);
  at = section(&f, app, &end);
  for (i = at + 1; at >= 0 && i < end; i++)
    if (entry(&f, i, k, v)) snprintf(kv, sizeof kv, "%s=%s", k, v), add(&o, kv);
  unload(&f);
  return done(&o);
}
