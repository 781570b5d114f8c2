/* Stand-in for shfolder.dll SHGetFolderPath as Daltedor (013) calls it (CharSet.Auto, which is
 * ANSI/UTF-8 under Mono): CSIDL_PERSONAL ("My Documents") is the user's home folder, as Mono's
 * Environment.SpecialFolder.Personal is. Built into libwinapi.so; Daltedor.exe.config maps
 * "shfolder.dll" to it. */
#include <stdlib.h>
#include <string.h>

#define CSIDL_PERSONAL 0x0005
#define MAX_PATH 260
#define S_OK 0
#define E_FAIL ((int) 0x80004005)
#define E_INVALIDARG ((int) 0x80070057)

int SHGetFolderPath(void *hwndOwner, int nFolder, void *hToken, int dwFlags, char *pszPath) {
    const char *home = getenv("HOME");
    if ((nFolder & 0xff) != CSIDL_PERSONAL) return E_INVALIDARG;
    if (!home || strlen(home) >= MAX_PATH) return E_FAIL;
    strcpy(pszPath, home);
    return S_OK;
}
