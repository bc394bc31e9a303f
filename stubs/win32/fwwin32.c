/*
 * fwwin32: a stand-in for the Windows DLLs that FW calls and that do not exist where FW runs on
 * Mono (uxtheme.dll, shlwapi.dll, shell32.dll). FW.dll.config maps those DLL names to this
 * library, which FW.vbproj builds next to FW.dll. It holds only the exports FW reaches:
 *
 *   SetWindowTheme   (uxtheme)  there are no visual styles to switch: does nothing, S_OK.
 *   StrCmpLogicalW   (shlwapi)  compares as Explorer sorts names: digit runs by their value,
 *                               the rest without regard to case; returns -1, 0 or 1.
 *   SHGetFileInfo(W) (shell32)  there are no shell icons: fills nothing and returns 0, which
 *                               callers read as "no icon".
 *
 * Strings arrive as UTF-16 (CharSet.Unicode / LPWStr).
 */
#include <stdint.h>
#include <stddef.h>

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
