/* Stand-in for the registry calls of coredll.dll, the Windows CE device's own library, which is
 * not on this host. It holds one value, HKEY_CURRENT_USER "ControlPanel\Owner" "Owner", as the
 * device stores it: the owner's name in UTF-16 in 72 bytes, zero-padded, taken from the
 * environment variable DEVICE_OWNER. Any other key or value answers "not found". */
#include <iconv.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define HKEY_CURRENT_USER ((int)0x80000001)
#define OWNER_KEY 1
#define OWNER_SIZE 72
#define REG_BINARY 3
#define ERROR_SUCCESS 0
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_MORE_DATA 234

int RegOpenKeyEx(int hKey, const char *subKey, int options, int samDesired, int *phkResult)
{
    if (hKey != HKEY_CURRENT_USER || strcasecmp(subKey, "ControlPanel\\Owner") != 0)
        return ERROR_FILE_NOT_FOUND;
    *phkResult = OWNER_KEY;
    return ERROR_SUCCESS;
}

int RegCloseKey(int hKey)
{
    return ERROR_SUCCESS;
}

int RegQueryValueEx(int hKey, const char *valueName, int reserved, int *type, char *data, int *size)
{
    const char *owner = getenv("DEVICE_OWNER");
    if (hKey != OWNER_KEY || owner == NULL || strcasecmp(valueName, "Owner") != 0)
        return ERROR_FILE_NOT_FOUND;
    *type = REG_BINARY;
    if (data != NULL) {
        if (*size < OWNER_SIZE) {
            *size = OWNER_SIZE;
            return ERROR_MORE_DATA;
        }
        /* iconv stops at the last whole character that fits; the rest stays zero. */
        iconv_t cd = iconv_open("UTF-16LE", "UTF-8");
        char *in = (char *)owner, *out = data;
        size_t inLeft = strlen(owner), outLeft = OWNER_SIZE;
        memset(data, 0, OWNER_SIZE);
        iconv(cd, &in, &inLeft, &out, &outLeft);
        iconv_close(cd);
    }
    *size = OWNER_SIZE;
    return ERROR_SUCCESS;
}
