/* Stand-in for Windows' user32 ExitWindowsEx, which has no Linux counterpart: it says that a
   log-off was asked for, with its two arguments, and ends the calling process as the log-off does. */
#include <stdio.h>
#include <stdlib.h>

int ExitWindowsEx(int dwOptions, int dwReserved)
{
    printf("ExitWindowsEx(%d, %d): log-off asked for\n", dwOptions, dwReserved);
    fflush(stdout);
    exit(0);
}
