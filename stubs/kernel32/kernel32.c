/*
 * Stand-in for the profile-string functions of Windows' kernel32.dll, which General/IniFile.vb
 * declares (Lib "kernel32"; Mono looks for libkernel32.so on LD_LIBRARY_PATH):
 *   GetPrivateProfileStringA and WritePrivateProfileStringA.
 * They read and write real INI files as Windows does: [section] lines and key=value lines,
 * section and key names compared without case, names and values trimmed of blanks, a value in
 * matching quotes returned without them, the default returned (trailing blanks cut) when the key
 * or section is missing, a NULL section listing the section names and a NULL key listing the
 * keys (each name ended by a null, the list by a second null). A write creates the file, the
 * section (at the end of the file) and the key (after the section's last entry); a NULL value
 * deletes the key and a NULL key deletes the whole section. Backslashes in the path are folder
 * separators. A file that has CRLF line ends keeps them, one with LF only keeps LF, a new file
 * gets CRLF. A name with no folder is taken from the working folder (there is no Windows folder).
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

typedef struct { char **line; int n; int crlf; } ini_t;

static char *fix_path(const char *name)
{
	char *p = strdup(name), *c;
	for (c = p; *c; c++)
		if (*c == '\\') *c = '/';
	return p;
}

/* Reads the file into lines without their ends. Returns 0 when the file cannot be read. */
static int ini_load(const char *file, ini_t *ini)
{
	char *path = fix_path(file), *buf, *s, *e;
	FILE *f = fopen(path, "rb");
	long size;
	free(path);
	ini->line = NULL; ini->n = 0; ini->crlf = 1;
	if (!f) return 0;
	fseek(f, 0, SEEK_END); size = ftell(f); fseek(f, 0, SEEK_SET);
	buf = malloc(size + 1);
	size = (long)fread(buf, 1, size, f);
	fclose(f);
	buf[size] = 0;
	ini->crlf = size == 0 || strstr(buf, "\r\n") != NULL;
	for (s = buf; *s; s = e) {
		size_t len;
		e = strchr(s, '\n');
		e = e ? e + 1 : s + strlen(s);
		len = e - s;
		if (len && s[len - 1] == '\n') len--;
		if (len && s[len - 1] == '\r') len--;
		ini->line = realloc(ini->line, sizeof(char *) * (ini->n + 1));
		ini->line[ini->n] = strndup(s, len);
		ini->n++;
	}
	free(buf);
	return 1;
}

static int ini_save(const char *file, ini_t *ini)
{
	char *path = fix_path(file);
	FILE *f = fopen(path, "wb");
	int i;
	free(path);
	if (!f) return 0;
	for (i = 0; i < ini->n; i++)
		fprintf(f, "%s%s", ini->line[i], ini->crlf ? "\r\n" : "\n");
	return fclose(f) == 0;
}

static void ini_free(ini_t *ini)
{
	int i;
	for (i = 0; i < ini->n; i++) free(ini->line[i]);
	free(ini->line);
}

/* Copies s[0..len) without surrounding blanks into a new string. */
static char *trimmed(const char *s, size_t len)
{
	while (len && isspace((unsigned char)*s)) { s++; len--; }
	while (len && isspace((unsigned char)s[len - 1])) len--;
	return strndup(s, len);
}

/* The section name of a "[name]" line, or NULL for any other line. */
static char *section_of(const char *line)
{
	const char *s = line, *e;
	while (isspace((unsigned char)*s)) s++;
	if (*s != '[') return NULL;
	e = strchr(s, ']');
	return trimmed(s + 1, e ? (size_t)(e - s - 1) : strlen(s + 1));
}

/* The key name of an entry line (the whole line when it has no '='), or NULL for a blank line. */
static char *key_of(const char *line)
{
	const char *eq = strchr(line, '=');
	char *k = trimmed(line, eq ? (size_t)(eq - line) : strlen(line));
	if (!*k) { free(k); return NULL; }
	return k;
}

/* Index of the section's header line, or -1. */
static int find_section(ini_t *ini, const char *app)
{
	int i;
	for (i = 0; i < ini->n; i++) {
		char *s = section_of(ini->line[i]);
		int hit = s && strcasecmp(s, app) == 0;
		free(s);
		if (hit) return i;
	}
	return -1;
}

/* Index of the line after the section's entries (next header or end of file). */
static int section_end(ini_t *ini, int head)
{
	int i;
	for (i = head + 1; i < ini->n; i++) {
		char *s = section_of(ini->line[i]);
		free(s);
		if (s) break;
	}
	return i;
}

static int find_key(ini_t *ini, int head, const char *key)
{
	int i, end = section_end(ini, head);
	for (i = head + 1; i < end; i++) {
		char *k = key_of(ini->line[i]);
		int hit = k && strcasecmp(k, key) == 0;
		free(k);
		if (hit) return i;
	}
	return -1;
}

/* Adds one name and its null to a double-null list; returns the new length or -1 when full. */
static int list_add(char *buf, unsigned size, unsigned pos, const char *name)
{
	size_t len = strlen(name);
	if (size < 2) return -1;
	if (pos + len + 2 > size) {
		size_t room = size - 2 - pos;
		memcpy(buf + pos, name, room);
		buf[size - 2] = 0; buf[size - 1] = 0;
		return -1;
	}
	memcpy(buf + pos, name, len + 1);
	buf[pos + len + 1] = 0;
	return (int)(pos + len + 1);
}

unsigned GetPrivateProfileStringA(const char *app, const char *key, const char *def,
                                  char *buf, unsigned size, const char *file)
{
	ini_t ini;
	char *value = NULL;
	size_t len;
	int head, i, pos = 0;

	if (!buf || size == 0) return 0;
	buf[0] = 0;
	if (size > 1) buf[1] = 0;
	ini_load(file, &ini);
	if (!app || !key) {
		int from = 0, end = ini.n;
		if (!app) from = -1;
		else if ((head = find_section(&ini, app)) >= 0) { from = head; end = section_end(&ini, head); }
		else end = 0;
		for (i = from + 1; i < end && pos >= 0; i++) {
			char *name = app ? key_of(ini.line[i]) : section_of(ini.line[i]);
			if (name) pos = list_add(buf, size, pos, name);
			free(name);
		}
		ini_free(&ini);
		return pos < 0 ? size - 2 : (unsigned)pos;
	}
	if ((head = find_section(&ini, app)) >= 0 && (i = find_key(&ini, head, key)) >= 0) {
		char *eq = strchr(ini.line[i], '=');
		value = trimmed(eq ? eq + 1 : "", eq ? strlen(eq + 1) : 0);
		len = strlen(value);
		if (len >= 2 && (value[0] == '"' || value[0] == '\'') && value[len - 1] == value[0]) {
			memmove(value, value + 1, len - 2);
			value[len - 2] = 0;
		}
	} else {
		value = strdup(def ? def : "");
		len = strlen(value);
		while (len && value[len - 1] == ' ') value[--len] = 0;
	}
	ini_free(&ini);
	len = strlen(value);
	if (len > size - 1) len = size - 1;
	memcpy(buf, value, len);
	buf[len] = 0;
	free(value);
	return (unsigned)len;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
	ini_t ini;
	int head, i, ok;

	if (!app || !file) return 0;
	ini_load(file, &ini);
	head = find_section(&ini, app);
	if (!key) {
		if (head >= 0) {
			int end = section_end(&ini, head);
			for (i = head; i < end; i++) free(ini.line[i]);
			memmove(ini.line + head, ini.line + end, sizeof(char *) * (ini.n - end));
			ini.n -= end - head;
		}
	} else if (!value) {
		if (head >= 0 && (i = find_key(&ini, head, key)) >= 0) {
			free(ini.line[i]);
			memmove(ini.line + i, ini.line + i + 1, sizeof(char *) * (ini.n - i - 1));
			ini.n--;
		}
	} else {
		char *entry = malloc(strlen(key) + strlen(value) + 2);
		sprintf(entry, "%s=%s", key, value);
		if (head < 0) {
			ini.line = realloc(ini.line, sizeof(char *) * (ini.n + 2));
			ini.line[ini.n] = malloc(strlen(app) + 3);
			sprintf(ini.line[ini.n], "[%s]", app);
			ini.line[ini.n + 1] = entry;
			ini.n += 2;
		} else if ((i = find_key(&ini, head, key)) >= 0) {
			free(ini.line[i]);
			ini.line[i] = entry;
		} else {
			/* after the last entry of the section, before any blank lines that close it */
			i = section_end(&ini, head);
			while (i > head + 1 && !*ini.line[i - 1]) i--;
			ini.line = realloc(ini.line, sizeof(char *) * (ini.n + 1));
			memmove(ini.line + i + 1, ini.line + i, sizeof(char *) * (ini.n - i));
			ini.line[i] = entry;
			ini.n++;
		}
	}
	ok = ini_save(file, &ini);
	ini_free(&ini);
	return ok;
}
