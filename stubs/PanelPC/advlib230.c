/* Stand-in for the panel PC's native advlib230 (screen power and watchdog), which only the panel
   has. Each call succeeds; the screen calls say on stderr what the panel would do. */
#include <stdio.h>

int AdvLibInit(void) { return 1; }

int AdvLibSetScreenOn(void)
{
    fputs("advlib230: screen on\n", stderr);
    return 1;
}

int AdvLibSetScreenOff(void)
{
    fputs("advlib230: screen off\n", stderr);
    return 1;
}

int AdvLibWatchdogRefresh(void) { return 1; }
