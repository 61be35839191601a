/* Stand-in for the two kernel32.dll functions that mSystemUtility calls; Windows DLLs can't be had
 * here. The computer name is this machine's host name, and the Windows directory is the one that
 * the environment variable WINDIR names: none where it is unset. */
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

/* Writes the host name, null-terminated, and sets *nSize to its length without the null. */
int GetComputerNameA(char *lpBuffer, int *nSize)
{
    if (gethostname(lpBuffer, *nSize) != 0)
        return 0;
    *nSize = (int)strlen(lpBuffer);
    return 1;
}

/* Writes WINDIR's value, null-terminated, and returns its length; 0 where WINDIR is unset. As on
 * Windows, a buffer too small gets nothing and the size it needs, null included, is returned. */
int GetWindowsDirectoryA(char *lpBuffer, unsigned int uSize)
{
    const char *windir = getenv("WINDIR");
    size_t length;
    if (windir == NULL)
        return 0;
    length = strlen(windir);
    if (length >= uSize)
        return (int)length + 1;
    memcpy(lpBuffer, windir, length + 1);
    return (int)length;
}
