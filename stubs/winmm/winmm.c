/*
 * Stand-in for Windows' Winmm.dll (sound device): sndPlaySound only.
 * Mono maps "Winmm.dll" here through the dllmap in stubs/winmm/app.config.
 * Nothing is played; each call is recorded as one line (file name and flags),
 * appended to the file named by SFSOUND_LOG, else written to stderr.
 */
#include <stdio.h>
#include <stdlib.h>

int sndPlaySound(const char *path, unsigned int flags)
{
    const char *name = getenv("SFSOUND_LOG");
    FILE *log = name && *name ? fopen(name, "a") : NULL;
    FILE *out = log ? log : stderr;

    fprintf(out, "sndPlaySound %s 0x%02X%s%s%s%s%s\n", path ? path : "(stop)", flags,
            flags & 0x01 ? " ASYNC" : " SYNC", flags & 0x02 ? " NODEFAULT" : "",
            flags & 0x04 ? " MEMORY" : "", flags & 0x08 ? " LOOP" : "",
            flags & 0x10 ? " NOSTOP" : "");
    if (log)
        fclose(log);
    else
        fflush(stderr);
    return 1;
}
