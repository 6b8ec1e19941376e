/* Stand-in for Windows' multimedia library (winmm.dll), which has no media
   device here: mciSendStringA prints each command it is sent on one line to
   standard error and answers 0, as the real one does on success. */
#include <stdio.h>

int mciSendStringA(const char *command, char *returnString, int returnLength, int callback)
{
    fprintf(stderr, "mciSendString: %s\n", command ? command : "");
    return 0;
}
