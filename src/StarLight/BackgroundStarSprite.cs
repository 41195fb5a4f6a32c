using System.Drawing;
using Sensors;
namespace StarLight
{
    /// <summary>
    /// Create a background star-style sprite
    /// </summary>
    public class BackgroundStarSprite : BaseSprite
    {
        /// <summary>
        /// Here's where we define the dimensions of our sprite
        /// </summary>
        public const int backgroundStarWidth = 1;
        public const int backgroundStarHeight = 1;

        /// <summary>
        /// Background stars don't move supposedly - they're so far away they'd 
        /// take years to emerge from our spot on the planet.  Keep them moving
        /// at this steady rate.
        /// </summary>
        public const int backgroundStarSpeed = 1;

        /// <summary>
        /// From BaseSprite, let's us paint the Sprite when neeed
        /// </summary>
        /// <param name="g">the Graphics environment into which we are painting</param>
        public override void Draw(Graphics g)
        {
            // One shared static brush paints every star; disposing it would break all instances.
            g.FillRectangle(backgroundStarBrush, this.SpriteRectangle);
        }

        /// <summary>
        /// Also from BaseSprite, lets us move at will and according to constraints
        /// </summary>
        /// <param name="xspeed">the hint given to us for a speed in the x-direction</param>
        /// <param name="yspeed">the hint given to us for a speed in the y-direction, positive is down</param>
        public override void Update(int xspeed, int yspeed, GVector gvector)
        {
            // Stars drift left by the caller's speed and never wrap, so they leave the screen once
            // X goes negative.
            SpriteRectangle.X -= xspeed;
        }


        /// <summary>
        /// From BaseSprite; background stars keep their position on reset
        /// </summary>
        public override void Reset()
        {
        }

        /// <summary>
        /// The random range stops one star-width short of the edge so a 1x1 star fits inside; a
        /// bounding width or height of 1 or less makes rand.Next throw.
        /// </summary>
        public BackgroundStarSprite(Rectangle inBoundingRectangle)
            : base(new Rectangle(rand.Next(inBoundingRectangle.Width - backgroundStarWidth),
                             rand.Next(inBoundingRectangle.Height - backgroundStarHeight),
                             backgroundStarWidth, backgroundStarHeight), inBoundingRectangle)
        {
        }

        /// <summary>
        /// Since these background stars never change colors, we can build a single brush
        /// to be shared by all of them.
        /// </summary>
        private static Brush backgroundStarBrush = new SolidBrush(Color.White);
    }
}
