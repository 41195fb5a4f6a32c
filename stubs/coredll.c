/* Stand-in for the Windows CE coredll.dll, built as libcoredll.so beside the game: the display
   settings call that turns the screen, and the wave output volume. */
#include <stdint.h>
#include <string.h>

#define DM_DISPLAYORIENTATION 0x00800000u
#define DISP_CHANGE_SUCCESSFUL 0
#define DISP_CHANGE_BADMODE (-2)

static uint32_t display_orientation;
static uint32_t wave_volume = 0xFFFFFFFFu;

/* The device mode is the 192-byte DEVMODEW: dmFields at 72, dmDisplayOrientation at 188. */
int ChangeDisplaySettingsEx(const char *device_name, const unsigned char *dev_mode, void *hwnd, int flags, void *lparam)
{
    uint32_t fields;
    if (dev_mode == NULL)
        return DISP_CHANGE_BADMODE;
    memcpy(&fields, dev_mode + 72, sizeof fields);
    if (!(fields & DM_DISPLAYORIENTATION))
        return DISP_CHANGE_BADMODE;
    memcpy(&display_orientation, dev_mode + 188, sizeof display_orientation);
    return DISP_CHANGE_SUCCESSFUL;
}

unsigned int waveOutGetVolume(void *hwo, uint32_t *volume)
{
    *volume = wave_volume;
    return 0;
}

unsigned int waveOutSetVolume(void *hwo, uint32_t volume)
{
    wave_volume = volume;
    return 0;
}
