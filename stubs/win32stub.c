/*
 * Stand-in for the Windows DLLs (gdi32, user32, kernel32, Shell32) that the program calls, for
 * running it under Mono off Windows. src/App.config maps those DLL names to this library with
 * Mono dllmap entries (os="!windows"); on Windows the real DLLs are used. Only the functions that
 * the program reaches are here.
 */
#define _XOPEN_SOURCE 500
#include <ftw.h>
#include <signal.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

/* gdi32: a new region handle for each call; the window keeps its own X11 shape. */
int CreateRoundRectRgn(int x1, int y1, int x2, int y2, int w, int h)
{
    static int regions = 0;
    return ++regions;
}

/* user32: the window's region is taken as set. */
int SetWindowRgn(void *hwnd, int region, int redraw)
{
    return 1;
}

/* kernel32: flag 4 (MOVEFILE_DELAY_UNTIL_REBOOT) records the move, or the delete when there is no
 * new name, in ~/.PendingFileRenameOperations, as Windows records it for the next restart; other
 * moves happen at once. Returns nonzero on success. */
int MoveFileEx(const char *existing, const char *newname, int flags)
{
    if (flags & 4) {
        char path[4096];
        snprintf(path, sizeof path, "%s/.PendingFileRenameOperations", getenv("HOME") ? getenv("HOME") : ".");
        FILE *pending = fopen(path, "a");
        if (!pending)
            return 0;
        fprintf(pending, "%s\t%s\n", existing, newname ? newname : "");
        fclose(pending);
        return 1;
    }
    return newname ? rename(existing, newname) == 0 : remove(existing) == 0;
}

/* kernel32: a process can be opened when a signal may be sent to it; its id is the handle. */
void *OpenProcess(int access, int inherit, int pid)
{
    return kill(pid, 0) == 0 ? (void *)(long)pid : NULL;
}

int CloseHandle(void *handle)
{
    return 1;
}

static int remove_entry(const char *path, const struct stat *st, int type, struct FTW *ftw)
{
    if (ftw->level > 0)
        remove(path);
    return 0;
}

/* Shell32: empties the desktop trash (the freedesktop.org Trash folder). Returns S_OK. */
int SHEmptyRecycleBin(void *hwnd, const char *root, int flags)
{
    char trash[4096];
    const char *data = getenv("XDG_DATA_HOME");
    const char *parts[] = {"files", "info"};
    for (int i = 0; i < 2; i++) {
        if (data)
            snprintf(trash, sizeof trash, "%s/Trash/%s", data, parts[i]);
        else
            snprintf(trash, sizeof trash, "%s/.local/share/Trash/%s", getenv("HOME") ? getenv("HOME") : ".", parts[i]);
        nftw(trash, remove_entry, 16, FTW_DEPTH | FTW_PHYS);
    }
    return 0;
}
