/* Stand-in for kernel32.dll's GetPrivateProfileString, which the program's ini reader (cini)
 * calls and which is not to be had off Windows. Reached through the dllmap in App.exe.config;
 * built with gcc into libkernel32.so beside App.exe. Only this function. */
#include <stdio.h>
#include <string.h>
#include <strings.h>
#include <ctype.h>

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

static unsigned int copy_out(const char *value, char *ret, unsigned int size)
{
    size_t n = strlen(value);
    if (size == 0)
        return 0;
    if (n > size - 1)
        n = size - 1;
    memcpy(ret, value, n);
    ret[n] = '\0';
    return (unsigned int)n;
}

/* Copies the value of key in [section] of file into ret (at most size - 1 bytes), or def
 * (empty when NULL) when the file, section or key is missing. Names are matched without regard
 * to case. Returns the number of bytes copied. */
unsigned int GetPrivateProfileString(const char *section, const char *key, const char *def,
                                     char *ret, unsigned int size, const char *file)
{
    char line[4096];
    int in_section = 0;
    FILE *f = fopen(file, "r");
    if (f != NULL) {
        while (fgets(line, sizeof line, f) != NULL) {
            char *s = trim(line), *eq;
            if (*s == '[') {
                char *close = strrchr(s, ']');
                if (close != NULL)
                    *close = '\0';
                in_section = strcasecmp(trim(s + 1), section) == 0;
            } else if (in_section && (eq = strchr(s, '=')) != NULL) {
                *eq = '\0';
                if (strcasecmp(trim(s), key) == 0) {
                    fclose(f);
                    return copy_out(trim(eq + 1), ret, size);
                }
            }
        }
        fclose(f);
    }
    return copy_out(def != NULL ? def : "", ret, size);
}
