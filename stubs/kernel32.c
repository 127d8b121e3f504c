/*
 * Stand-in for the Windows kernel32 functions the program declares: the profile (.ini) readers
 * GetPrivateProfileStringA and GetPrivateProfileIntA, and Sleep. Built as libkernel32.so.
 * Files are read as Windows does: [section] and key=value lines, names compared without case,
 * spaces around the value trimmed, other lines ignored. Backslashes in a path are folders.
 */
#include <ctype.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <time.h>

static char *trim(char *s)
{
    char *end;
    while (isspace((unsigned char)*s))
        s++;
    end = s + strlen(s);
    while (end > s && isspace((unsigned char)end[-1]))
        *--end = '\0';
    return s;
}

/* Copies the value of key in section into value (size bytes); returns 1 when found. */
static int findValue(const char *section, const char *key, const char *fileName, char *value, size_t size)
{
    char path[4096], line[4096];
    int inSection = 0, found = 0;
    size_t i;
    FILE *f;

    if (!section || !key || !fileName)
        return 0;
    for (i = 0; fileName[i] && i < sizeof path - 1; i++)
        path[i] = fileName[i] == '\\' ? '/' : fileName[i];
    path[i] = '\0';
    f = fopen(path, "r");
    if (!f)
        return 0;
    while (!found && fgets(line, sizeof line, f)) {
        char *s = trim(line), *eq;
        if (*s == '[') {
            char *close = strchr(s, ']');
            if (close) {
                *close = '\0';
                inSection = strcasecmp(trim(s + 1), section) == 0;
            }
        } else if (inSection && (eq = strchr(s, '=')) != NULL) {
            *eq = '\0';
            if (strcasecmp(trim(s), key) == 0) {
                snprintf(value, size, "%s", trim(eq + 1));
                found = 1;
            }
        }
    }
    fclose(f);
    return found;
}

unsigned int GetPrivateProfileStringA(const char *lpAppName, const char *lpKeyName, const char *lpDefault,
                                      char *lpReturnedString, unsigned int nSize, const char *lpFileName)
{
    char value[4096];

    if (!lpReturnedString || nSize == 0)
        return 0;
    if (!findValue(lpAppName, lpKeyName, lpFileName, value, sizeof value))
        snprintf(value, sizeof value, "%s", lpDefault ? lpDefault : "");
    snprintf(lpReturnedString, nSize, "%s", value);
    return (unsigned int)strlen(lpReturnedString);
}

unsigned int GetPrivateProfileIntA(const char *lpAppName, const char *lpKeyName, int nDefault, const char *lpFileName)
{
    char value[4096];

    if (!findValue(lpAppName, lpKeyName, lpFileName, value, sizeof value))
        return (unsigned int)nDefault;
    return (unsigned int)strtol(value, NULL, 10);
}

void Sleep(unsigned int dwMilliseconds)
{
    struct timespec ts;
    ts.tv_sec = dwMilliseconds / 1000;
    ts.tv_nsec = (long)(dwMilliseconds % 1000) * 1000000L;
    nanosleep(&ts, NULL);
}
