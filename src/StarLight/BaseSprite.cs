using System;
using System.Drawing;
using Sensors;

namespace StarLight
{
    /// <summary>
    /// Abstract sprite base class
    /// </summary>
    public abstract class BaseSprite
    {
        /// <summary>
        /// Rectangle describing the location of the sprite
        /// </summary>
        /// <remarks>It builds on the Rectangle structure to provide us
        /// his location and dimensions, as well as the intersection test for
        /// collision detection</remarks>
        public Rectangle SpriteRectangle;

        /// <summary>
        /// Rectangle describing the 2D space where the sprite moves
        /// </summary>
        /// <remarks>We use this rectangle to enforce our playing space constraints.</remarks>
        public Rectangle BoundingRectangle;

        /// <summary>
        /// abstract draw method
        /// </summary>
        /// <param name="g">the Graphics context onto which to draw</param>
        public abstract void Draw(Graphics g);

        /// <summary>
        /// abstract update method
        /// </summary>
        /// <param name="xspeed">Hint to the velocity constraints</param>
        /// <param name="yspeed">Hint to the velocity constraints</param>
        
        public abstract void Update(int xspeed, int yspeed,GVector gvector);

        /// <summary>
        /// Reset the sprite to a start up state
        /// </summary>
        public abstract void Reset();

    

        /// <summary>
        /// Constructor for a sprite at a given location within a playing area
        /// </summary>
        /// <param name="inSpriteRectangle">the location and size of the sprite</param>
        /// <param name="inBoundingRectangle">the playing area</param>
       public BaseSprite(Rectangle inSpriteRectangle,Rectangle inBoundingRectangle)
        {
            // Rectangle is a struct, so the sprite holds its own copy and moving it never alters
            // the caller's rectangle.
            SpriteRectangle = inSpriteRectangle;
            // Subclasses use this area for spawn and wrap limits, for example Width and Height
            // when picking random positions.
            BoundingRectangle = inBoundingRectangle;
        }

   

        /// <summary>
        /// a common source of random numbers for our sprites
        /// </summary>
        protected static Random rand = new Random(1);
    }
}
