/* Stand-in for Windows' user32.dll, which Linux lacks: ExitWindowsEx only.
   Ending the session is the host's work, so this only prints what it was asked to do
   (flags 0 log off, 2 reboot, 8 power off) and answers that it succeeded.
   Build: gcc -shared -fPIC -o stubs/libuser32.so stubs/user32.c, found through LD_LIBRARY_PATH. */
#include <stdio.h>

int ExitWindowsEx(unsigned int uFlags, unsigned int dwReason)
{
    printf("ExitWindowsEx: flags %u, reason %u\n", uFlags, dwReason);
    fflush(stdout);
    return 1;
}
