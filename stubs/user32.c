/* Stand-in for user32.dll's SystemParametersInfo: no desktop is changed, the call's four
   arguments are logged to stubs.log in the folder that ApplicationData maps to under Mono.
   Built into libuser32.so by env.sh; Mono's DllImport("user32.dll") finds it on LD_LIBRARY_PATH. */
#include <stdio.h>
#include <stdlib.h>

int SystemParametersInfo(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
    char path[4096];
    const char *config = getenv("XDG_CONFIG_HOME");
    if (config && *config)
        snprintf(path, sizeof path, "%s/stubs.log", config);
    else
        snprintf(path, sizeof path, "%s/.config/stubs.log", getenv("HOME"));
    FILE *log = fopen(path, "a");
    if (log) {
        fprintf(log, "SystemParametersInfo %d %d %s %d\n", uAction, uParam, lpvParam, fuWinIni);
        fclose(log);
    }
    return 1;
}
