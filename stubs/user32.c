/*
 * Stand-in for the two user32.dll calls of the UI (ModulePublic.vb: GetWindowRect, SetWindowPos),
 * which Mono on Linux lacks. UI.exe.config maps "user32" to this library. It knows no windows of
 * other programs: like user32 with a handle it does not know, GetWindowRect fails (returns 0), so
 * spustitAplikaci leaves the started program's window where it opened and runs to its end;
 * SetWindowPos moves nothing and fails the same way.
 */
typedef struct { int left, top, right, bottom; } RECT;

int GetWindowRect(void *hwnd, RECT *rect)
{
    (void)hwnd;
    rect->left = rect->top = rect->right = rect->bottom = 0;
    return 0;
}

int SetWindowPos(void *hwnd, void *after, int x, int y, int cx, int cy, int flags)
{
    (void)hwnd; (void)after; (void)x; (void)y; (void)cx; (void)cy; (void)flags;
    return 0;
}
