/* Stand-in for the Windows desktop's SystemParametersInfoA (user32), which DeskDeco declares to set
   the wallpaper. Built into libuser32.so by stubs/desktop; Mono loads it for Lib "user32". */
#include <stdio.h>
#include <unistd.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfoA(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
    if (uAction != SPI_SETDESKWALLPAPER)
        return 0;
    printf("desktop wallpaper set to %s\n", lpvParam);
    fflush(stdout);
    return access(lpvParam, R_OK) == 0;
}
