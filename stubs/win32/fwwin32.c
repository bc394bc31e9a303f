/*
 * fwwin32: a stand-in for the Windows DLLs that FW calls and that do not exist where FW runs on
 * Mono (user32.dll, uxtheme.dll, shlwapi.dll, shell32.dll). FW.dll.config maps those DLL names
 * to this library, which FW.vbproj builds next to FW.dll. It holds only the exports FW declares:
 *
 *   SetWindowTheme   (uxtheme)  there are no visual styles to switch: does nothing, S_OK.
 *   StrCmpLogicalW   (shlwapi)  compares as Explorer sorts names: digit runs by their value,
 *                               the rest without regard to case; returns -1, 0 or 1.
 *   SHGetFileInfo(W) (shell32)  there are no shell icons: fills nothing and returns 0, which
 *                               callers read as "no icon".
 *   user32           there is no Win32 window manager behind the Mono windows: each call does
 *                    nothing and answers as Windows does when nothing happened (0, NULL or
 *                    FALSE); SendMessage returns 0, as Mono's own does. The exceptions: the
 *                    shutdown block reason calls report success (there is no shutdown to hold
 *                    up), SetWindowPos, InvalidateRect, ReleaseCapture and DestroyIcon report
 *                    success too, and GetLastInputInfo answers from the X server's idle time
 *                    (MIT-SCREEN-SAVER; libX11 and libXss are loaded at run time), FALSE where
 *                    no display answers.
 *
 * The strings StrCmpLogicalW reads arrive as UTF-16 (CharSet.Unicode / LPWStr).
 */
#include <stdint.h>
#include <stddef.h>
#include <dlfcn.h>
#include <time.h>

typedef uint16_t WCHAR;

int SetWindowTheme(void *hwnd, const WCHAR *pszSubAppName, const WCHAR *pszSubIdList)
{
    (void)hwnd; (void)pszSubAppName; (void)pszSubIdList;
    return 0; /* S_OK */
}

static int is_digit(WCHAR c) { return c >= '0' && c <= '9'; }

/* Lower case for ASCII and the Latin-1 letters, enough for file names. */
static WCHAR fold(WCHAR c)
{
    if (c >= 'A' && c <= 'Z') return (WCHAR)(c + 32);
    if (c >= 0xC0 && c <= 0xDE && c != 0xD7) return (WCHAR)(c + 32);
    return c;
}

int StrCmpLogicalW(const WCHAR *psz1, const WCHAR *psz2)
{
    static const WCHAR empty[1] = {0};
    const WCHAR *a = psz1 ? psz1 : empty;
    const WCHAR *b = psz2 ? psz2 : empty;

    while (*a && *b) {
        if (is_digit(*a) && is_digit(*b)) {
            /* Compare the two numbers: skip leading zeros, then the longer run is larger,
               and runs of equal length compare digit by digit. */
            const WCHAR *sa, *sb; size_t la = 0, lb = 0;
            while (*a == '0') a++;
            while (*b == '0') b++;
            sa = a; sb = b;
            while (is_digit(a[la])) la++;
            while (is_digit(b[lb])) lb++;
            if (la != lb) return la < lb ? -1 : 1;
            for (size_t i = 0; i < la; i++)
                if (sa[i] != sb[i]) return sa[i] < sb[i] ? -1 : 1;
            a += la; b += lb;
            continue;
        }
        WCHAR ca = fold(*a), cb = fold(*b);
        if (ca != cb) return ca < cb ? -1 : 1;
        a++; b++;
    }
    if (*a) return 1;
    if (*b) return -1;
    return 0;
}

void *SHGetFileInfoW(const WCHAR *pszPath, uint32_t dwFileAttributes, void *psfi, uint32_t cbFileInfo, uint32_t uFlags)
{
    (void)pszPath; (void)dwFileAttributes; (void)psfi; (void)cbFileInfo; (void)uFlags;
    return NULL;
}

void *SHGetFileInfo(const WCHAR *pszPath, uint32_t dwFileAttributes, void *psfi, uint32_t cbFileInfo, uint32_t uFlags)
{
    return SHGetFileInfoW(pszPath, dwFileAttributes, psfi, cbFileInfo, uFlags);
}

/* ---- user32 ---- */

typedef intptr_t LRESULT;
typedef int BOOL;

LRESULT SendMessage(void *hWnd, uint32_t Msg, intptr_t wParam, intptr_t lParam)
{ (void)hWnd; (void)Msg; (void)wParam; (void)lParam; return 0; }
LRESULT SendMessageW(void *hWnd, uint32_t Msg, intptr_t wParam, intptr_t lParam)
{ return SendMessage(hWnd, Msg, wParam, lParam); }

void *GetDC(void *hWnd) { (void)hWnd; return NULL; }
int ReleaseDC(void *hWnd, void *hDC) { (void)hWnd; (void)hDC; return 0; }
void *GetDesktopWindow(void) { return NULL; }
BOOL GetWindowRect(void *hWnd, int32_t *lpRect)
{ (void)hWnd; if (lpRect) { lpRect[0] = lpRect[1] = lpRect[2] = lpRect[3] = 0; } return 0; }
BOOL InvalidateRect(void *hWnd, void *lpRect, BOOL bErase) { (void)hWnd; (void)lpRect; (void)bErase; return 1; }
BOOL PrintWindow(void *hwnd, void *hdcBlt, uint32_t nFlags) { (void)hwnd; (void)hdcBlt; (void)nFlags; return 0; }
BOOL MoveWindow(void *hWnd, int X, int Y, int nWidth, int nHeight, BOOL bRepaint)
{ (void)hWnd; (void)X; (void)Y; (void)nWidth; (void)nHeight; (void)bRepaint; return 0; }
BOOL SetWindowPos(void *hWnd, void *hWndInsertAfter, int X, int Y, int cx, int cy, uint32_t uFlags)
{ (void)hWnd; (void)hWndInsertAfter; (void)X; (void)Y; (void)cx; (void)cy; (void)uFlags; return 1; }
void *SetParent(void *hWndChild, void *hWndNewParent) { (void)hWndChild; (void)hWndNewParent; return NULL; }
BOOL ReleaseCapture(void) { return 1; }
int GetWindowLong(void *hWnd, int nIndex) { (void)hWnd; (void)nIndex; return 0; }
int SetWindowLong(void *hWnd, int nIndex, int dwNewLong) { (void)hWnd; (void)nIndex; (void)dwNewLong; return 0; }
BOOL SetLayeredWindowAttributes(void *hwnd, uint32_t crKey, uint8_t bAlpha, uint32_t dwFlags)
{ (void)hwnd; (void)crKey; (void)bAlpha; (void)dwFlags; return 0; }
void *CreateWindowEx(uint32_t dwExStyle, const WCHAR *lpClassName, const WCHAR *lpWindowName, uint32_t dwStyle,
                     int x, int y, int nWidth, int nHeight, void *hWndParent, void *hMenu, void *hInstance, void *lpParam)
{ (void)dwExStyle; (void)lpClassName; (void)lpWindowName; (void)dwStyle; (void)x; (void)y; (void)nWidth; (void)nHeight;
  (void)hWndParent; (void)hMenu; (void)hInstance; (void)lpParam; return NULL; }
BOOL GetCursorPos(int32_t *lpPoint) { (void)lpPoint; return 0; }
uint32_t RegisterWindowMessage(const WCHAR *lpString) { (void)lpString; return 0; }
BOOL RegisterHotKey(void *hWnd, int id, uint32_t fsModifiers, uint32_t vk) { (void)hWnd; (void)id; (void)fsModifiers; (void)vk; return 0; }
BOOL UnregisterHotKey(void *hWnd, int id) { (void)hWnd; (void)id; return 0; }
int GetScrollPos(void *hWnd, int nBar) { (void)hWnd; (void)nBar; return 0; }
BOOL GetScrollInfo(void *hwnd, int fnBar, void *lpsi) { (void)hwnd; (void)fnBar; (void)lpsi; return 0; }
int SetScrollInfo(void *hwnd, int fnBar, void *lpsi, BOOL fRedraw) { (void)hwnd; (void)fnBar; (void)lpsi; (void)fRedraw; return 0; }
BOOL AddClipboardFormatListener(void *hwnd) { (void)hwnd; return 0; }
BOOL RemoveClipboardFormatListener(void *hwnd) { (void)hwnd; return 0; }
BOOL ShutdownBlockReasonCreate(void *hWnd, const WCHAR *pwszReason) { (void)hWnd; (void)pwszReason; return 1; }
BOOL ShutdownBlockReasonDestroy(void *hWnd) { (void)hWnd; return 1; }
BOOL ShutdownBlockReasonQuery(void *hWnd, WCHAR *pwszBuff, uint32_t *pcchBuff)
{ (void)hWnd; (void)pwszBuff; if (pcchBuff) *pcchBuff = 0; return 0; }
BOOL LockWorkStation(void) { return 0; }
BOOL DestroyIcon(void *hIcon) { (void)hIcon; return 1; }
int DrawText(void *hDC, const WCHAR *lpString, int nCount, int32_t *lpRect, uint32_t uFormat)
{ (void)hDC; (void)lpString; (void)nCount; (void)lpRect; (void)uFormat; return 0; }

/* Xlib's and libXss's types, as far as GetLastInputInfo needs them. */
typedef struct { unsigned long window; int state, kind; unsigned long til_or_since, idle, event_mask; } XScreenSaverInfo;
typedef struct { uint32_t cbSize; uint32_t dwTime; } LASTINPUTINFO;

/* The moment of the last input as Environment.TickCount counts under Mono: CLOCK_MONOTONIC ms, 32 bits. */
BOOL GetLastInputInfo(LASTINPUTINFO *plii)
{
    static void *display;
    static void *(*open_display)(const char *);
    static unsigned long (*root_window)(void *);
    static int (*query_extension)(void *, int *, int *);
    static int (*query_info)(void *, unsigned long, XScreenSaverInfo *);
    XScreenSaverInfo info;
    struct timespec now;
    int event_base, error_base;
    if (!query_info) {
        void *x11 = dlopen("libX11.so.6", RTLD_LAZY), *xss = dlopen("libXss.so.1", RTLD_LAZY);
        if (!x11 || !xss) return 0;
        open_display = dlsym(x11, "XOpenDisplay");
        root_window = dlsym(x11, "XDefaultRootWindow");
        query_extension = dlsym(xss, "XScreenSaverQueryExtension");
        query_info = dlsym(xss, "XScreenSaverQueryInfo");
    }
    if (!display) display = open_display(NULL);
    if (!display || !query_extension(display, &event_base, &error_base) || !query_info(display, root_window(display), &info))
        return 0;
    clock_gettime(CLOCK_MONOTONIC, &now);
    plii->dwTime = (uint32_t)(now.tv_sec * 1000 + now.tv_nsec / 1000000 - info.idle);
    return 1;
}

void *GetSystemMenu(void *hWnd, BOOL bRevert) { (void)hWnd; (void)bRevert; return NULL; }
BOOL AppendMenu(void *hMenu, uint32_t uFlags, uintptr_t uIDNewItem, const WCHAR *lpNewItem)
{ (void)hMenu; (void)uFlags; (void)uIDNewItem; (void)lpNewItem; return 0; }
