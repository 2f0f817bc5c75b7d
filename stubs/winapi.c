/*
 * Stand-in for the few Windows API entries that PicPal reaches under Mono, where shlwapi.dll,
 * user32.dll and gdi32.dll do not exist. It builds into libwinapi.so beside PICPAL.exe:
 * - StrCmpLogicalW (shlwapi.dll), which MyComparer declares: natural order, runs of digits compared
 *   by value, the rest without regard to case. PICPAL.exe.config maps shlwapi.dll here.
 * - GetDC, ReleaseDC (user32.dll) and SelectObject, GetFontData, DeleteObject (gdi32.dll), through
 *   which PDFsharp 1.50 reads the bytes of a font to embed it. Under Mono a font handle is
 *   libgdiplus's GpFont; GetFontData answers with the file that fontconfig matches to its family
 *   and style. PdfSharp.dll.config maps user32.dll and gdi32.dll here.
 */
#include <fontconfig/fontconfig.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <wctype.h>

typedef uint16_t WCHAR;

/* libgdiplus */
extern int GdipGetFamily(void *font, void **family);
extern int GdipGetFamilyName(void *family, WCHAR name[32], int language);
extern int GdipGetFontStyle(void *font, int *style);
extern int GdipDeleteFontFamily(void *family);

static int is_digit(unsigned char c) { return c >= '0' && c <= '9'; }

/* Reads one UTF-8 character. */
static const unsigned char *decode(const unsigned char *s, wint_t *c)
{
    if (*s < 0x80) {
        *c = *s;
        return s + 1;
    }
    int n = *s >= 0xF0 ? 3 : *s >= 0xE0 ? 2 : 1;
    *c = *s & (0x3F >> n);
    for (s++; n-- && (*s & 0xC0) == 0x80; s++) *c = (*c << 6) | (*s & 0x3F);
    return s;
}

/* Mono hands a Declare's strings to native code as UTF-8, whatever the declared character set. */
int StrCmpLogicalW(const char *x, const char *y)
{
    const unsigned char *a = (const unsigned char *)x, *b = (const unsigned char *)y;
    while (*a && *b) {
        if (is_digit(*a) && is_digit(*b)) {
            while (*a == '0') a++;
            while (*b == '0') b++;
            const unsigned char *ea = a, *eb = b;
            while (is_digit(*ea)) ea++;
            while (is_digit(*eb)) eb++;
            if (ea - a != eb - b) return ea - a < eb - b ? -1 : 1;
            for (; a < ea; a++, b++)
                if (*a != *b) return *a < *b ? -1 : 1;
        } else {
            wint_t ca, cb;
            a = decode(a, &ca);
            b = decode(b, &cb);
            ca = towlower(ca);
            cb = towlower(cb);
            if (ca != cb) return ca < cb ? -1 : 1;
        }
    }
    return *a ? 1 : (*b ? -1 : 0);
}

/* One device context: it only remembers the font selected into it. */
static void *selected_font;

void *GetDC(void *hwnd) { return &selected_font; }

int ReleaseDC(void *hwnd, void *hdc) { return 1; }

void *SelectObject(void *hdc, void *obj)
{
    void *old = selected_font;
    selected_font = obj;
    return old;
}

int DeleteObject(void *obj) { return 1; }

/* The file that fontconfig matches to the selected font, or NULL. */
static char *font_file(void)
{
    void *family = NULL;
    WCHAR wname[32] = {0};
    int style = 0;
    char name[96];
    size_t n = 0;
    if (GdipGetFamily(selected_font, &family) != 0) return NULL;
    GdipGetFamilyName(family, wname, 0);
    GdipGetFontStyle(selected_font, &style);
    GdipDeleteFontFamily(family);
    for (int i = 0; i < 32 && wname[i] && n < sizeof name - 4; i++) {
        WCHAR c = wname[i];
        if (c < 0x80) name[n++] = (char)c;
        else if (c < 0x800) { name[n++] = 0xC0 | (c >> 6); name[n++] = 0x80 | (c & 0x3F); }
        else { name[n++] = 0xE0 | (c >> 12); name[n++] = 0x80 | ((c >> 6) & 0x3F); name[n++] = 0x80 | (c & 0x3F); }
    }
    name[n] = 0;

    FcPattern *pattern = FcPatternBuild(NULL, FC_FAMILY, FcTypeString, name,
        FC_WEIGHT, FcTypeInteger, (style & 1) ? FC_WEIGHT_BOLD : FC_WEIGHT_REGULAR,
        FC_SLANT, FcTypeInteger, (style & 2) ? FC_SLANT_ITALIC : FC_SLANT_ROMAN, (char *)NULL);
    FcConfigSubstitute(NULL, pattern, FcMatchPattern);
    FcDefaultSubstitute(pattern);
    FcResult result;
    FcPattern *match = FcFontMatch(NULL, pattern, &result);
    char *path = NULL;
    FcChar8 *file;
    if (match && FcPatternGetString(match, FC_FILE, 0, &file) == FcResultMatch)
        path = strdup((const char *)file);
    if (match) FcPatternDestroy(match);
    FcPatternDestroy(pattern);
    return path;
}

/* Only the whole font (table 0) is served; any other table answers -1, as GDI does for a table
 * the font lacks. With no buffer the size of the font is returned. */
int GetFontData(void *hdc, uint32_t table, uint32_t offset, void *buffer, int size)
{
    if (table != 0) return -1;
    char *path = font_file();
    FILE *f = path ? fopen(path, "rb") : NULL;
    free(path);
    if (!f) return -1;
    fseek(f, 0, SEEK_END);
    long length = ftell(f);
    if (!buffer) {
        fclose(f);
        return (int)length;
    }
    if (offset > length) offset = length;
    if (size > length - offset) size = length - offset;
    fseek(f, offset, SEEK_SET);
    int read = (int)fread(buffer, 1, size, f);
    fclose(f);
    return read;
}
