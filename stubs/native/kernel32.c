/* Stand-in for kernel32.dll: only GetComputerNameA (DeclareRegistry.vb), which gives this
   machine's host name. */
#include <string.h>
#include <unistd.h>

int GetComputerNameA(char *buffer, int *size)
{
    char name[256];
    size_t len;

    if (size == NULL || gethostname(name, sizeof name) != 0) return 0;
    name[sizeof name - 1] = '\0';
    len = strlen(name);
    /* As Win32: too small a buffer fails and sets *size to the length needed (with the NUL);
       on success *size is the length without the NUL. */
    if (buffer == NULL || *size <= (int)len) { *size = (int)len + 1; return 0; }
    memcpy(buffer, name, len + 1);
    *size = (int)len;
    return 1;
}
