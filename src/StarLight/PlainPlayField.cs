using System.Drawing;

namespace StarLight
{
	/// <summary>
	/// A playing area of one colour.
	/// </summary>
	public class PlainPlayField : BasePlayField
	{
		private Color backgroundColor;

		public PlainPlayField(Color color)
		{
			backgroundColor = color;
		}

		public override void Clear(Graphics g)
		{
			g.Clear(backgroundColor);
		}
	}
}
