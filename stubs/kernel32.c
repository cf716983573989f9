/* Stand-in for kernel32.dll on Linux: GetPrivateProfileStringA and WritePrivateProfileStringA,
 * the INI file functions that Telsano.Setting.AwIni calls. They really read and write the file
 * with Windows' rules: section and key names match without regard to case, a missing file,
 * section or key gives the default, a write creates the file and the section, and a `\` in the
 * path is a separator. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

static char *unix_path(const char *path)
{
	char *p = strdup(path), *c;
	for (c = p; *c; c++)
		if (*c == '\\') *c = '/';
	return p;
}

static char *trim(char *s)
{
	char *end;
	while (isspace((unsigned char)*s)) s++;
	end = s + strlen(s);
	while (end > s && isspace((unsigned char)end[-1])) *--end = '\0';
	return s;
}

/* Reads the whole file into lines; returns the line count (0 when the file is missing). */
static int read_lines(const char *path, char ***lines)
{
	FILE *f = fopen(path, "r");
	char buf[4096];
	int n = 0;
	*lines = NULL;
	if (!f) return 0;
	while (fgets(buf, sizeof buf, f)) {
		buf[strcspn(buf, "\r\n")] = '\0';
		*lines = realloc(*lines, (n + 1) * sizeof(char *));
		(*lines)[n++] = strdup(buf);
	}
	fclose(f);
	return n;
}

/* Is line the header of section? */
static int is_section(const char *line, const char *section)
{
	char *copy = strdup(line), *s = trim(copy);
	int result = 0;
	if (*s == '[') {
		char *close = strchr(s, ']');
		if (close) {
			*close = '\0';
			result = strcasecmp(trim(s + 1), section) == 0;
		}
	}
	free(copy);
	return result;
}

/* If line is "key=value" for key, returns the value (allocated), else NULL. */
static char *key_value(const char *line, const char *key)
{
	char *copy = strdup(line), *eq = strchr(copy, '='), *result = NULL;
	if (eq) {
		*eq = '\0';
		if (strcasecmp(trim(copy), key) == 0) result = strdup(trim(eq + 1));
	}
	free(copy);
	return result;
}

int GetPrivateProfileStringA(const char *section, const char *key, const char *def,
                             char *ret, int size, const char *file)
{
	char **lines, *path = unix_path(file), *found = NULL;
	int n = read_lines(path, &lines), i, in = 0, len;
	for (i = 0; i < n && !found; i++) {
		if (trim(lines[i])[0] == '[') in = is_section(lines[i], section);
		else if (in) found = key_value(lines[i], key);
	}
	if (size <= 0) len = 0;
	else {
		strncpy(ret, found ? found : (def ? def : ""), size - 1);
		ret[size - 1] = '\0';
		len = strlen(ret);
	}
	for (i = 0; i < n; i++) free(lines[i]);
	free(lines);
	free(found);
	free(path);
	return len;
}

int WritePrivateProfileStringA(const char *section, const char *key, const char *value,
                               const char *file)
{
	char **lines, *path = unix_path(file);
	int n = read_lines(path, &lines), i, in = 0, has_section = 0, written = 0;
	FILE *f = fopen(path, "w");
	if (!f) {
		for (i = 0; i < n; i++) free(lines[i]);
		free(lines);
		free(path);
		return 0;
	}
	for (i = 0; i <= n; i++) {
		int header = i < n && trim(lines[i])[0] == '[';
		/* leaving the section (or the file) without the key: add it at the section's end */
		if (in && (header || i == n) && !written) {
			if (value) fprintf(f, "%s=%s\n", key, value);
			written = 1;
		}
		if (i == n) break;
		if (header) in = is_section(lines[i], section);
		if (in && !header && !written) {
			char *old = key_value(lines[i], key);
			if (old) {
				free(old);
				if (value) fprintf(f, "%s=%s\n", key, value);
				written = 1;
				continue;
			}
		}
		if (header && in) has_section = 1;
		fprintf(f, "%s\n", lines[i]);
	}
	if (!has_section && !written && value)
		fprintf(f, "[%s]\n%s=%s\n", section, key, value);
	fclose(f);
	for (i = 0; i < n; i++) free(lines[i]);
	free(lines);
	free(path);
	return 1;
}
