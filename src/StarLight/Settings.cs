using System.Drawing;
using System.Drawing.Imaging;

namespace StarLight
{
	/// <summary>
	/// The sprites' background colour, and the drawing attributes that leave it transparent.
	/// </summary>
	public static class Settings
	{
		public static Color BackgroundColor = Color.Black;

		public static ImageAttributes TransparentAttributes = transparentAttributes();

		private static ImageAttributes transparentAttributes()
		{
			ImageAttributes attributes = new ImageAttributes();
			attributes.SetColorKey(BackgroundColor, BackgroundColor);
			return attributes;
		}
	}
}
