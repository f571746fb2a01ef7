/*
 * Stand-in for the Windows HTML Help API (hhctrl.ocx: HtmlHelp) and for user32's
 * GetDesktopWindow, which Mono cannot load. StartupOrder.exe.config maps both DLL
 * names to this library (htmlhelp.so beside the exe). It shows no help window:
 * HH_DISPLAY_TOC prints the file it was asked to show and tells whether it exists.
 */
#include <stdint.h>
#include <stdio.h>
#include <unistd.h>

#define HH_DISPLAY_TOC 1

void *GetDesktopWindow(void)
{
    return (void *)1;
}

void *HtmlHelp(void *hwndCaller, const char *pszFile, unsigned int uCommand, uintptr_t dwData)
{
    char path[4096];
    char *p;

    (void)hwndCaller;
    (void)dwData;
    if (uCommand != HH_DISPLAY_TOC || pszFile == NULL)
        return NULL;
    snprintf(path, sizeof path, "%s", pszFile);
    for (p = path; *p != '\0'; p++)
        if (*p == '\\')
            *p = '/';
    printf("HtmlHelp: display %s\n", path);
    fflush(stdout);
    return access(path, R_OK) == 0 ? (void *)1 : NULL;
}
