/* Stand-in for a sound card, for machines that have none: libasound.so.2 with the ALSA calls that
   Mono's SoundPlayer makes. The build puts it in nosound/ beside the game, and the game's start
   command names that folder in LD_LIBRARY_PATH (see README). Every call succeeds and what is
   played is discarded at once. SoundPlayer sets up a sound's device again on each play's own
   thread and frees the parameter blocks after each setup, so overlapping plays of one sound can
   hand on a block that another play has freed: here the blocks are never freed or read. */

static char device, hw_block, sw_block;

int snd_pcm_open(void **pcm, const char *name, int stream, int mode) { *pcm = &device; return 0; }
int snd_pcm_close(void *pcm) { return 0; }
int snd_pcm_drain(void *pcm) { return 0; }
int snd_pcm_prepare(void *pcm) { return 0; }
int snd_pcm_writei(void *pcm, const void *buffer, int frames) { return frames; }

int snd_pcm_hw_params_malloc(void **params) { *params = &hw_block; return 0; }
void snd_pcm_hw_params_free(void *params) { }
int snd_pcm_hw_params_any(void *pcm, void *params) { return 0; }
int snd_pcm_hw_params_set_access(void *pcm, void *params, int access) { return 0; }
int snd_pcm_hw_params_set_format(void *pcm, void *params, int format) { return 0; }
int snd_pcm_hw_params_set_channels(void *pcm, void *params, unsigned channels) { return 0; }
int snd_pcm_hw_params_set_rate_near(void *pcm, void *params, unsigned *rate, int *dir) { return 0; }
int snd_pcm_hw_params_get_buffer_time_max(void *params, unsigned *time, int *dir) { *time = 500000; return 0; }
int snd_pcm_hw_params_set_period_time_near(void *pcm, void *params, unsigned *time, int *dir) { return 0; }
int snd_pcm_hw_params_set_buffer_time_near(void *pcm, void *params, unsigned *time, int *dir) { return 0; }
int snd_pcm_hw_params_get_period_size(void *params, unsigned *frames, int *dir) { *frames = 1024; return 0; }
int snd_pcm_hw_params_get_buffer_size(void *params, unsigned *frames) { *frames = 4096; return 0; }
int snd_pcm_hw_params(void *pcm, void *params) { return 0; }

int snd_pcm_sw_params_malloc(void **params) { *params = &sw_block; return 0; }
void snd_pcm_sw_params_free(void *params) { }
int snd_pcm_sw_params_current(void *pcm, void *params) { return 0; }
int snd_pcm_sw_params_set_avail_min(void *pcm, void *params, unsigned frames) { return 0; }
int snd_pcm_sw_params_set_start_threshold(void *pcm, void *params, unsigned frames) { return 0; }
int snd_pcm_sw_params(void *pcm, void *params) { return 0; }
