using System.Drawing;
using Sensors;

namespace StarLight
{
    /// <summary>
    /// Create a background star-style sprite
    /// </summary>
    public class ColoredBackgroundStarSprite : BaseSprite
    {
        /// <summary>
        /// Here's where we define the dimensions of our sprite
        /// </summary>
        public const int coloredBackgroundStarWidth = 3;
        public const int coloredBackgroundStarHeight = 3;

        /// <summary>
        /// Background stars don't move supposedly - they're so far away they'd 
        /// take years to emerge from our spot on the planet.  But coloured backgrounds
        /// do - we need to move these regularly at this speed.
        /// </summary>
        public const int coloredBackgroundStarSpeed = 2;

        /// <summary>
        /// Which color this star is instance right now
        /// </summary>
        private int colorCount;

        /// <summary>
        /// Two collections of brushes that are useful for various things
        /// </summary>
        private static Brush[] spriteBrushes = buildBrushes(1);
        private static Brush brush = new SolidBrush(Color.FloralWhite);

        /// <summary>
        /// Since our brushes are static, this routine will build us a collection of 
        /// brushes for our use throughout the program 
        /// </summary>
        /// <param name="seed">a seed value (not used)</param>
        /// <returns>a list of brushes</returns>
        private static Brush[] buildBrushes(int seed)
        {
            // Draws one value from the shared generator, giving 5 to 14 brushes, and this happens
            // during static initialisation, before any colored star is built.
            int BrushColorCount = 5 + rand.Next(10);
            Brush[] spriteBrushes = new Brush[BrushColorCount];

            // Each iteration consumes three extra random values so later sprites receive the same
            // numbers as if colours were being chosen; removing these calls shifts every later
            // random position.
            for (int x = 0; x < BrushColorCount; ++x)
            {
                // keep the shared random sequence in step
                rand.Next(3);
                rand.Next(3);
                rand.Next(4);
                spriteBrushes[x] = new SolidBrush(Color.White);
            }
            return spriteBrushes;
        }

        /// <summary>
        /// From BaseSprite, let's us paint the Sprite when neeed
        /// </summary>
        /// <param name="g">the Graphics environment into which we are painting</param>
        public override void Draw(Graphics g)
        {
            // colorCount is never assigned, so it stays 0 and every colored star uses the first
            // brush.
            g.FillRectangle(spriteBrushes[colorCount], this.SpriteRectangle);
        }

        /// <summary>
        /// Also from BaseSprite, lets us move at will and according to constraints
        /// </summary>
        /// <param name="xspeed">the hint given to us for a speed in the x-direction</param>
        /// <param name="yspeed">the hint given to us for a speed in the y-direction, positive is down</param>
        public override void Update(int xspeed, int yspeed, GVector gvector)
        {
            // Moves coloredBackgroundStarSpeed pixels per update and ignores xspeed.
            SpriteRectangle.X -= coloredBackgroundStarSpeed;
            // On leaving the left edge the star re-enters at the right edge at a new random
            // height; for example, a bounding height of 320 gives Y in 0 to 316.
            if (SpriteRectangle.X < 0)
            {
                SpriteRectangle.X = this.BoundingRectangle.Width;
                SpriteRectangle.Y = rand.Next(this.BoundingRectangle.Height - coloredBackgroundStarHeight);
            }
        }

        /// <summary>
        /// From BaseSprite; these stars wrap around in Update, so nothing is reset here
        /// </summary>
        public override void Reset()
        {
        }


        // Because background stars are uniform where they appear in the viewable area, they 
        // are pretty easy to use.  They don't need to know their true size (because they are
        // whatever size the playing area demands), nor their bounding rectangle.
        public ColoredBackgroundStarSprite(Rectangle inBoundingRectangle)
            : base(new Rectangle(rand.Next(inBoundingRectangle.Width - coloredBackgroundStarWidth),
                                 rand.Next(inBoundingRectangle.Height - coloredBackgroundStarHeight),
                                 coloredBackgroundStarWidth, coloredBackgroundStarHeight), inBoundingRectangle)
        {
        }

    }
}
