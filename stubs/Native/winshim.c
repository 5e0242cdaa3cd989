/* Stands in for the two Windows DLL entry points the add-in calls, for Mono on Linux:
 * gdi32 EnumFontFamiliesEx (FontEnumerator: the font families fontconfig knows) and
 * user32 SetForegroundWindow (Z13: raises and focuses the window whose handle Mono's
 * System.Windows.Forms hands out, which under its X11 driver is an X11 window id).
 * Mono marshals FontEnumerator's CharSet.Auto structs as ANSI (UTF-8) and probes the
 * entry point "EnumFontFamiliesEx" first. Built by build.sh, mapped by ProjectSloth.dll.config. */
#include <stdint.h>
#include <string.h>
#include <fontconfig/fontconfig.h>
#include <X11/Xlib.h>

typedef struct {
    int32_t lfHeight, lfWidth, lfEscapement, lfOrientation, lfWeight;
    uint8_t lfItalic, lfUnderline, lfStrikeOut, lfCharSet, lfOutPrecision, lfClipPrecision, lfQuality, lfPitchAndFamily;
    char lfFaceName[32];
} LOGFONT;

typedef struct { LOGFONT elfLogFont; char elfFullName[64], elfStyle[32], elfScript[32]; } ENUMLOGFONTEX;

typedef int32_t (*FONTENUMPROC)(ENUMLOGFONTEX *lpelfe, void *lpntme, uint32_t fontType, intptr_t lParam);

/* Calls proc once per font family (only lpLogfont's face name when it has one) until proc returns 0;
 * returns proc's last result. */
int32_t EnumFontFamiliesEx(void *hdc, LOGFONT *lpLogfont, FONTENUMPROC proc, intptr_t lParam, uint32_t dwFlags)
{
    int32_t result = 1;
    FcPattern *pattern = FcPatternCreate();
    if (lpLogfont && lpLogfont->lfFaceName[0]) FcPatternAddString(pattern, FC_FAMILY, (FcChar8 *)lpLogfont->lfFaceName);
    FcObjectSet *objects = FcObjectSetBuild(FC_FAMILY, (char *)0);
    FcFontSet *fonts = FcFontList(NULL, pattern, objects);
    for (int i = 0; fonts && i < fonts->nfont && result; i++) {
        FcChar8 *family;
        if (FcPatternGetString(fonts->fonts[i], FC_FAMILY, 0, &family) != FcResultMatch) continue;
        ENUMLOGFONTEX elf;
        memset(&elf, 0, sizeof elf);
        size_t n = strlen((char *)family);
        if (n > 31) for (n = 31; n > 0 && (family[n] & 0xC0) == 0x80; n--) ; /* cut on a UTF-8 boundary */
        memcpy(elf.elfLogFont.lfFaceName, family, n);
        memcpy(elf.elfFullName, family, n);
        strcpy(elf.elfStyle, "Regular");
        elf.elfLogFont.lfWeight = 400;
        result = proc(&elf, NULL, 4 /* TRUETYPE_FONTTYPE */, lParam);
    }
    if (fonts) FcFontSetDestroy(fonts);
    FcObjectSetDestroy(objects);
    FcPatternDestroy(pattern);
    return result;
}

static int IgnoreXError(Display *d, XErrorEvent *e) { return 0; }

/* Raises the top-level window holding hWnd and gives it the input focus (Mono then makes that form
 * the active one); returns 0 when hWnd is no window. */
int32_t SetForegroundWindow(void *hWnd)
{
    Display *d = XOpenDisplay(NULL);
    if (!d) return 0;
    int (*previous)(Display *, XErrorEvent *) = XSetErrorHandler(IgnoreXError);
    Window w = (Window)(uintptr_t)hWnd, top = w, root, parent, *children;
    unsigned int count;
    int found = 0;
    while (XQueryTree(d, top, &root, &parent, &children, &count)) {
        if (children) XFree(children);
        if (parent == root) { found = 1; break; }
        top = parent;
    }
    XWindowAttributes attributes;
    if (found) {
        XRaiseWindow(d, top);
        if (XGetWindowAttributes(d, top, &attributes) && attributes.map_state == IsViewable)
            XSetInputFocus(d, top, RevertToParent, CurrentTime);
    }
    XSync(d, False);
    XSetErrorHandler(previous);
    XCloseDisplay(d);
    return found;
}
