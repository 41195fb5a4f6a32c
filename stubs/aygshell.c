/* Stand-in for the Windows CE aygshell.dll sound calls, built as libaygshell.so beside the game.
   There is no sound device: a play or a stop writes one line to stderr. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <stdint.h>

#define S_OK 0u
#define E_FAIL 0x80004005u

/* Opens the sound file; Windows paths with backslashes are taken as they are meant. */
uint32_t SndOpen(const char *file, void **sound)
{
    char *path;
    FILE *f;
    if (file == NULL)
        return E_FAIL;
    path = strdup(file);
    for (char *c = path; *c; c++)
        if (*c == '\\')
            *c = '/';
    f = fopen(path, "rb");
    if (f == NULL) {
        free(path);
        return E_FAIL;
    }
    fclose(f);
    *sound = path;
    return S_OK;
}

uint32_t SndPlayAsync(void *sound, uint32_t flags)
{
    if (sound == NULL)
        return E_FAIL;
    fprintf(stderr, "aygshell: playing %s\n", (const char *)sound);
    return S_OK;
}

/* The game stops with process scope: every sound it plays. */
uint32_t SndStop(int32_t scope, void *sound)
{
    fprintf(stderr, "aygshell: stopped\n");
    return S_OK;
}

uint32_t SndClose(void *sound)
{
    if (sound == NULL)
        return E_FAIL;
    free(sound);
    return S_OK;
}
