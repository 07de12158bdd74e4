/* Stand-in for advapi32.dll, which is not to be had here: RegOpenKeyExA and RegQueryValueExA
 * over a small registry file whose path the environment variable TORRIVIO_REGISTRY gives.
 * One line a value:  HKEY_LOCAL_MACHINE\SOFTWARE\Some\Key\ValueName=text
 * Key and value names compare without regard to case; every value is a string (REG_SZ). */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_PARAMETER 87
#define ERROR_MORE_DATA 234
#define REG_SZ 1
#define MAX_KEYS 64

static char *opened[MAX_KEYS];
static int opened_count;

static const char *root_name(unsigned int key)
{
	switch (key) {
	case 0x80000000u: return "HKEY_CLASSES_ROOT";
	case 0x80000001u: return "HKEY_CURRENT_USER";
	case 0x80000002u: return "HKEY_LOCAL_MACHINE";
	case 0x80000003u: return "HKEY_USERS";
	}
	/* Keys this stand-in opened are numbered from 1. */
	if (key >= 1 && key <= (unsigned int)opened_count)
		return opened[key - 1];
	return NULL;
}

/* Finds the line of value name under key path; copies its text into text. With name NULL, any
 * line under the key (or a key below it) will do. */
static int find_line(const char *path, const char *name, char *text, size_t size)
{
	const char *file = getenv("TORRIVIO_REGISTRY");
	FILE *in = file ? fopen(file, "r") : NULL;
	char line[4096];
	size_t path_len = strlen(path);
	int found = 0;
	if (!in)
		return 0;
	while (!found && fgets(line, sizeof line, in)) {
		char *equal = strchr(line, '='), *last;
		if (!equal)
			continue;
		*equal = '\0';
		last = strrchr(line, '\\');
		if (!last || strncasecmp(line, path, path_len) != 0)
			continue;
		if (name == NULL) {
			found = line[path_len] == '\\';
		} else if ((size_t)(last - line) == path_len && strcasecmp(last + 1, name) == 0) {
			equal[1 + strcspn(equal + 1, "\r\n")] = '\0';
			snprintf(text, size, "%s", equal + 1);
			found = 1;
		}
	}
	fclose(in);
	return found;
}

int RegOpenKeyExA(unsigned int hKey, const char *lpSubKey, int ulOptions, int samDesired, unsigned int *phkResult)
{
	const char *root = root_name(hKey);
	char path[2048];
	int i;
	if (!root || !phkResult)
		return ERROR_INVALID_PARAMETER;
	if (lpSubKey && *lpSubKey)
		snprintf(path, sizeof path, "%s\\%s", root, lpSubKey);
	else
		snprintf(path, sizeof path, "%s", root);
	if (!find_line(path, NULL, NULL, 0))
		return ERROR_FILE_NOT_FOUND;
	for (i = 0; i < opened_count; i++)
		if (strcasecmp(opened[i], path) == 0) {
			*phkResult = (unsigned int)(i + 1);
			return ERROR_SUCCESS;
		}
	if (opened_count == MAX_KEYS)
		return ERROR_INVALID_PARAMETER;
	opened[opened_count++] = strdup(path);
	*phkResult = (unsigned int)opened_count;
	return ERROR_SUCCESS;
}

/* As on Windows: a NULL lpData reads only the size (the string and its closing NUL) into
 * lpcbData; a smaller buffer gives ERROR_MORE_DATA with the size needed written back. */
int RegQueryValueExA(unsigned int hKey, const char *lpValueName, int lpReserved, int *lpType, char *lpData, unsigned int *lpcbData)
{
	const char *path = root_name(hKey);
	char text[2048];
	unsigned int needed;
	if (!path || (lpData && !lpcbData))
		return ERROR_INVALID_PARAMETER;
	if (!find_line(path, lpValueName ? lpValueName : "", text, sizeof text))
		return ERROR_FILE_NOT_FOUND;
	needed = (unsigned int)strlen(text) + 1;
	if (lpType)
		*lpType = REG_SZ;
	if (lpData) {
		if (*lpcbData < needed) {
			*lpcbData = needed;
			return ERROR_MORE_DATA;
		}
		memcpy(lpData, text, needed);
	}
	if (lpcbData)
		*lpcbData = needed;
	return ERROR_SUCCESS;
}
