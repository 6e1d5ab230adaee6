/* Plain stand-in for gpcomms.dll, the overlay program's native library (a renderer is not
 * rebuilt here). It draws nothing: each call writes one line that says what the overlay was
 * given, to stdout or appended to the file that GPCOMMS_LOG names. GPSI_GetScreenSize reports
 * the overlaid game's screen size from GPCOMMS_SCREEN ("1280x720"); without it no game runs.
 * Built into libgpcomms.so, which Mono loads for "gpcomms.dll". */
#include <stdarg.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

static void say(const char *format, ...)
{
    const char *path = getenv("GPCOMMS_LOG");
    FILE *out = path && *path ? fopen(path, "a") : stdout;
    va_list args;
    if (!out)
        return;
    va_start(args, format);
    vfprintf(out, format, args);
    va_end(args);
    fputc('\n', out);
    if (out == stdout)
        fflush(out);
    else
        fclose(out);
}

static const char *shown(int bShowIt)
{
    return bShowIt ? "shown" : "hidden";
}

int GPSL_SetTextLineData(short wTextPosX, short wTextPosY, const char *pText, int dwTextColor,
                         int bBlackBackground, unsigned char cSize, int bTextBold, unsigned char cFontFamily)
{
    say("single-line text at %d,%d: \"%s\" colour %08X black background %d size %d bold %d font family %d",
        wTextPosX, wTextPosY, pText, (unsigned)dwTextColor, bBlackBackground != 0, cSize, bTextBold != 0, cFontFamily);
    return 1;
}

int GPSL_ShowText(int bShowIt)
{
    say("single-line text %s", shown(bShowIt));
    return 1;
}

int GPML_SetTextMultilineData(short wPosX, short wPosY, const char *pText, int dwTextColor, int bBlackBackground,
                              unsigned char cFontSize, int bTextBold, short wSizeX, short wSizeY, unsigned char cFontFamily)
{
    say("multiline text at %d,%d box %dx%d: \"%s\" colour %08X black background %d size %d bold %d font family %d",
        wPosX, wPosY, wSizeX, wSizeY, pText, (unsigned)dwTextColor, bBlackBackground != 0, cFontSize, bTextBold != 0,
        cFontFamily);
    return 1;
}

int GPML_ShowText(int bShowIt)
{
    say("multiline text %s", shown(bShowIt));
    return 1;
}

int GPPIC_LoadNewPicture(const char *pPath)
{
    char *path = strdup(pPath), *c;
    FILE *picture;
    for (c = path; *c; c++)
        if (*c == '\\')
            *c = '/';
    picture = fopen(path, "rb");
    say(picture ? "picture %s loaded" : "picture %s cannot be opened", path);
    free(path);
    if (!picture)
        return 0;
    fclose(picture);
    return 1;
}

int GPPIC_ShowPicturePos(int bShowIt, short wPosX, short wPosY)
{
    say("picture %s at %d,%d", shown(bShowIt), wPosX, wPosY);
    return 1;
}

int GPSI_GetScreenSize(int *piScreenX, int *piScreenY)
{
    const char *size = getenv("GPCOMMS_SCREEN");
    int x, y;
    if (!size || sscanf(size, "%dx%d", &x, &y) != 2)
        return 0;
    *piScreenX = x;
    *piScreenY = y;
    return 1;
}

int GPSI_ShowFPS(int bShowIt)
{
    say("FPS counter %s", shown(bShowIt));
    return 1;
}
