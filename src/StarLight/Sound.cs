using System;
using System.Runtime.InteropServices;

namespace StarLight
{
	/// <summary>
	/// Mutes the wave output while the game is paused and gives it back its volume on resume.
	/// </summary>
	public static class Sound
	{
		[DllImport("coredll.dll")]
		extern static private int waveOutGetVolume(IntPtr hwo, out uint dwVolume);
		[DllImport("coredll.dll")]
		extern static private int waveOutSetVolume(IntPtr hwo, uint dwVolume);

		private static uint savedVolume;
		private static bool stopped;

		public static void StopSound()
		{
			// A second stop keeps the volume saved by the first.
			if (stopped) return;
			waveOutGetVolume(IntPtr.Zero, out savedVolume);
			waveOutSetVolume(IntPtr.Zero, 0);
			stopped = true;
		}

		public static void ResumeSound()
		{
			// Nothing was muted, so nothing is restored.
			if (!stopped) return;
			waveOutSetVolume(IntPtr.Zero, savedVolume);
			stopped = false;
		}
	}
}
