/*
 * Stand-in for bq80xrw.dll, the EV2400 adapter library: reports one free adapter. Built as
 * libbq80xrw.so, which Mono loads for DllImport("bq80xrw.dll").
 */
#include <string.h>

int GetAllFreeBoards(int numBoards, int *totalBoards, unsigned char *deviceNames, int length)
{
    const char *name = "EV2400-0001";

    *totalBoards = numBoards > 0 ? 1 : 0;
    if (deviceNames && length > (int)strlen(name))
        strcpy((char *)deviceNames, name);
    return 0;
}
