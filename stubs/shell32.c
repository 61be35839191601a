/* Stand-in for the two shell32.dll functions that mBrowseFolder calls; Windows DLLs can't be had
 * here. There is no folder dialog: the folder that the user names in the environment variable
 * SSP_BROWSE_FOLDER is the one chosen, and an unset or empty one is a cancelled dialog. */
#include <stdlib.h>
#include <string.h>

#define MAX_PATH 260

/* The ID list handed back is only a token that SHGetPathFromIDList turns into the chosen path. */
int SHBrowseForFolder(void *lpbi)
{
    const char *folder = getenv("SSP_BROWSE_FOLDER");
    (void)lpbi;
    return (folder != NULL && folder[0] != '\0') ? 1 : 0;
}

/* Writes the chosen folder's path, null-terminated, into a buffer of MAX_PATH characters. */
int SHGetPathFromIDList(int pidList, char *lpBuffer)
{
    const char *folder = getenv("SSP_BROWSE_FOLDER");
    if (pidList == 0 || folder == NULL || folder[0] == '\0')
        return 0;
    strncpy(lpBuffer, folder, MAX_PATH - 1);
    lpBuffer[MAX_PATH - 1] = '\0';
    return 1;
}
