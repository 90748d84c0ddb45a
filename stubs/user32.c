/* Stands in for the Windows desktop's user32.dll SystemParametersInfo (setting the desktop wallpaper). */
/* Build: gcc -shared -fPIC -o <exe dir>/libuser32.so stubs/user32.c  (Mono finds it for DllImport("user32.dll")). */
/* Records "SPI <action> <path>" in the file named by MDW_USER32_LOG (else stderr); returns 1 only when the file exists. */
#include <stdio.h>
#include <stdlib.h>
#include <unistd.h>

int SystemParametersInfo(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
    const char *log_name = getenv("MDW_USER32_LOG");
    FILE *log = (log_name && *log_name) ? fopen(log_name, "a") : NULL;
    FILE *out = log ? log : stderr;
    (void)uParam; (void)fuWinIni;
    fprintf(out, "SPI %d %s\n", uAction, lpvParam ? lpvParam : "(null)");
    if (log) fclose(log); else fflush(stderr);
    return (lpvParam && access(lpvParam, F_OK) == 0) ? 1 : 0;
}

int SystemParametersInfoW(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
    return SystemParametersInfo(uAction, uParam, lpvParam, fuWinIni);
}

int SystemParametersInfoA(int uAction, int uParam, const char *lpvParam, int fuWinIni)
{
    return SystemParametersInfo(uAction, uParam, lpvParam, fuWinIni);
}
