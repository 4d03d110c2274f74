/* Stand-in for winmm.dll's PlaySound (the sound device): built as libwinmm.so beside the exe.
   It plays nothing; it returns nonzero for a WAV file it could open, else 0, and names the file
   it played on standard error. */
#include <stdio.h>
#include <string.h>

int PlaySoundA(const char *name, void *module, int flags)
{
    char head[12];
    FILE *f = name ? fopen(name, "rb") : NULL;
    int ok = f && fread(head, 1, 12, f) == 12 && !memcmp(head, "RIFF", 4) && !memcmp(head + 8, "WAVE", 4);
    if (f) fclose(f);
    if (ok) fprintf(stderr, "PlaySound: %s\n", name);
    return ok;
}
