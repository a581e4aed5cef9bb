/* Stand-in for the Windows DLLs that the three parts call (user32.dll, shell32.dll, kernel32).
 * Mono maps those names to this library with <dllmap> in each program's .config.
 * Only the members the code calls are here:
 *   user32:   SetForegroundWindow, BringWindowToTop, SetWindowPos - a window-manager stand-in, they succeed.
 *   shell32:  ShellExecuteA - hands lpFile to xdg-open, started in lpDirectory when one is given (NULL or "":
 *             this process's folder); above 32 when it could be started, as on Windows.
 *   kernel32: GetVolumeInformationA - the 32-bit serial of the file system that holds "/". */
#include <spawn.h>
#include <stdint.h>
#include <sys/statvfs.h>
#include <sys/wait.h>
#include <unistd.h>

extern char **environ;

int SetForegroundWindow(void *hWnd) { return 1; }

int BringWindowToTop(void *hWnd) { return 1; }

int SetWindowPos(void *hWnd, void *hWndInsertAfter, int x, int y, int cx, int cy, int uFlags) { return 1; }

int ShellExecuteA(int hWnd, const char *lpOperation, const char *lpFile, const char *lpParameters,
                  const char *lpDirectory, int nShowCmd)
{
    char *argv[] = { "xdg-open", (char *)lpFile, NULL };
    pid_t child, opener;
    int status;

    if (lpFile == NULL || *lpFile == '\0')
        return 2; /* SE_ERR_FNF */
    /* The child starts xdg-open and leaves at once, so the opener is not left to this process. */
    child = fork();
    if (child == 0) {
        if (lpDirectory != NULL && *lpDirectory != '\0' && chdir(lpDirectory) != 0)
            _exit(1);
        setsid();
        _exit(posix_spawnp(&opener, "xdg-open", NULL, NULL, argv, environ) == 0 ? 0 : 1);
    }
    if (child < 0 || waitpid(child, &status, 0) < 0 || !WIFEXITED(status) || WEXITSTATUS(status) != 0)
        return 2;
    return 42;
}

int GetVolumeInformationA(const char *lpRootPathName, char *lpVolumeNameBuffer, unsigned nVolumeNameSize,
                          uint32_t *lpVolumeSerialNumber, uint32_t *lpMaximumComponentLength,
                          uint32_t *lpFileSystemFlags, char *lpFileSystemNameBuffer, unsigned nFileSystemNameSize)
{
    struct statvfs fs;
    uint64_t id;

    if (statvfs("/", &fs) != 0)
        return 0;
    id = (uint64_t)fs.f_fsid;
    if (lpVolumeSerialNumber != NULL)
        *lpVolumeSerialNumber = (uint32_t)(id ^ (id >> 32));
    return 1;
}
