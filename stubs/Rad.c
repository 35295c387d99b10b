/* Stand-in for the Rad driver's Rad.dll (a Windows DLL for the Rad device, which can't be had
   here). Each call reads the service's state from the text file named by RAD_STATUS: the port,
   then the number of attached Rad units. Unset or unreadable: port 0 and no units. */
#include <stdio.h>
#include <stdlib.h>

int GetStatusCode(int *port)
{
    const char *path = getenv("RAD_STATUS");
    FILE *f = path ? fopen(path, "r") : NULL;
    int p = 0, units = 0;
    if (f) {
        if (fscanf(f, "%d %d", &p, &units) != 2)
            p = units = 0;
        fclose(f);
    }
    *port = p;
    return units;
}
