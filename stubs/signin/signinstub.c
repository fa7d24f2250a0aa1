/*
 * Stands in for the Windows sign-in (advapi32.dll LogonUser) and for kernel32.dll CloseHandle under
 * Mono on Linux. Utilities.dll maps both DLLs to this library with Mono's dllmap
 * (stubs/Utilities.dll.config). There is no account service here: every logon is refused.
 */
#include <errno.h>

#define ERROR_LOGON_FAILURE 1326

/* Refuses: FALSE, no token, and the error that Marshal.GetLastWin32Error reads (errno under Mono). */
int LogonUser(const char *user, const char *domain, const char *password, int logonType, int provider, void **token)
{
    *token = 0;
    errno = ERROR_LOGON_FAILURE;
    return 0;
}

/* No handle is ever given out, so there is nothing to close. */
int CloseHandle(void *handle)
{
    return 1;
}
