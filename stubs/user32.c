/* Stand-in for the desktop's user32 library, which this machine does not have: only the one call
   the program makes, SystemParametersInfoA. For action 20 (set the desktop wallpaper) it takes
   the path it is handed, prints one line naming it, and reports success. Built by
   src/Wallpaper.vbproj into libuser32.so beside the exe. */
#include <stdio.h>

int SystemParametersInfoA(unsigned int uAction, unsigned int uParam, const char *lpvParam, unsigned int fuWinIni)
{
    if (uAction != 20)
        return 0;
    printf("desktop wallpaper: %s\n", lpvParam);
    fflush(stdout);
    return 1;
}
