/* Stand-in for Windows' user32.dll on this machine (Mono finds it as libuser32.so beside the program).
   Only SystemParametersInfo with SPI_SETDESKWALLPAPER: it records the picture the desktop would now show
   in ~/.desktop-wallpaper and prints it. Mono hands a CharSet.Auto string over as UTF-8. */
#include <stdio.h>
#include <stdlib.h>

#define SPI_SETDESKWALLPAPER 20

int SystemParametersInfo(unsigned int action, unsigned int param, const char *value, unsigned int winini)
{
    char name[4096];
    FILE *f;
    (void)param;
    (void)winini;
    if (action != SPI_SETDESKWALLPAPER || value == NULL || getenv("HOME") == NULL)
        return 0;
    snprintf(name, sizeof name, "%s/.desktop-wallpaper", getenv("HOME"));
    f = fopen(name, "w");
    if (f == NULL)
        return 0;
    fprintf(f, "%s\n", value);
    fclose(f);
    printf("desktop wallpaper: %s\n", value);
    fflush(stdout);
    return 1;
}
