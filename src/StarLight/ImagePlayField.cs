using System.Drawing;

namespace StarLight
{
	/// <summary>
	/// A playing area painted with a picture, stretched over the whole drawing surface.
	/// </summary>
	public class ImagePlayField : BasePlayField
	{
		private Bitmap background;

		public ImagePlayField(Bitmap picture)
		{
			background = picture;
		}

		public override void Clear(Graphics g)
		{
			g.DrawImage(background, Rectangle.Round(g.VisibleClipBounds));
		}

		public override void Changebackground(Bitmap picture)
		{
			background = picture;
		}
	}
}
