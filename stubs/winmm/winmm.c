/* Stand-in for the sound card (Windows' winmm.dll), which these machines lack.
 * PlaySoundA reports each call on standard error: the file it would play, or stop when the
 * name names no file (the program stops its sound with PlaySound("0", 0, flags)).
 * The program writes Windows paths, so backslashes and letter case are matched loosely. */
#include <dirent.h>
#include <stdio.h>
#include <string.h>
#include <strings.h>

/* Finds the file that name means, matching each part of the path without regard to case. */
static int find_file(const char *name, char *found, size_t size)
{
    char part[256];
    const char *p = name;
    size_t len = 0;
    if (*p != '/' && *p != '\\')
        return 0;
    found[0] = 0;
    while (*p) {
        size_t n = 0;
        DIR *dir;
        struct dirent *entry;
        int matched = 0;
        while (*p == '/' || *p == '\\')
            p++;
        while (*p && *p != '/' && *p != '\\' && n < sizeof part - 1)
            part[n++] = *p++;
        part[n] = 0;
        if (n == 0)
            break;
        dir = opendir(len ? found : "/");
        if (dir == NULL)
            return 0;
        while ((entry = readdir(dir)) != NULL) {
            if (strcasecmp(entry->d_name, part) == 0 && len + strlen(entry->d_name) + 2 < size) {
                len += sprintf(found + len, "/%s", entry->d_name);
                matched = 1;
                break;
            }
        }
        closedir(dir);
        if (!matched)
            return 0;
    }
    return len > 0;
}

int PlaySoundA(const char *name, int module, int flags)
{
    char path[4096];
    if (name == NULL || !find_file(name, path, sizeof path)) {
        fprintf(stderr, "PlaySound: stop\n");
        return 1;
    }
    fprintf(stderr, "PlaySound: play %s%s\n", path, (flags & 8) ? " (loop)" : "");
    return 1;
}
