/* Stand-in for the Windows DLLs that the launcher's folder dialog calls, which are not to be had
 * here: built into libkernel32.so (lstrcatA) and libshell32.so (SHBrowseForFolder and
 * SHGetPathFromIDList). There is no dialog: the folder that the user picks is read from the
 * environment variable BROWSE_FOLDER, and where that is unset or empty the user has pressed Cancel.
 */
#include <stdlib.h>
#include <string.h>

#define MAX_PICKS 64
#define MAX_PATH 260

static char *picks[MAX_PICKS];
static int pick_count;

int lstrcatA(char *string1, const char *string2)
{
    strcat(string1, string2);
    return string1 != NULL;
}

/* Returns an id for the folder picked, 0 for Cancel. */
int SHBrowseForFolder(void *browse_info)
{
    const char *folder = getenv("BROWSE_FOLDER");
    if (folder == NULL || folder[0] == '\0' || pick_count == MAX_PICKS)
        return 0;
    picks[pick_count] = strdup(folder);
    return ++pick_count;
}

/* Writes the picked folder, ended by a NUL, into the caller's MAX_PATH buffer. */
int SHGetPathFromIDList(int id, char *path)
{
    if (id < 1 || id > pick_count)
        return 0;
    strncpy(path, picks[id - 1], MAX_PATH - 1);
    path[MAX_PATH - 1] = '\0';
    return 1;
}
