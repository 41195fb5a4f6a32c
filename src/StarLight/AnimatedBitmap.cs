using System.Drawing;

namespace StarLight
{
    /// <summary>
    /// <para>This class defines an animated bitmap, one which
    /// is stored on the filesystem with dimensional attributes so
    /// that we can get the whole system to animate</para>
    /// <para>The encoding requires that the upper left corner
    /// be of a background color, which defines where, we could increase
    /// the comlexity of the package to do matting (transparency), but
    /// we will assume support for limited features and that items are
    /// using a constant background color</para>
    /// </summary>
    public class AnimatedBitmap
    {
        /// <summary>
        /// This is the .bmp containing our sprites
        /// </summary>
        private Bitmap spriteBitmap;

        /// <summary>
        /// Loading it off the file system gives us a bitmap, and
        /// we know to build individual frames within the bitmap
        /// we have to know the distance between frames both horizontally
        /// and vertically
        /// </summary>
        public int FrameWidth, FrameHeight;

        /// <summary>
        /// Plus we need to know a count for each horizontal (frame) and vertical (row)
        /// so we don't go past an array boundary
        /// </summary>
        public int FrameCount, RowCount;

        /// <summary>
        /// Our bitmap is stored in a matrix-like arrangement, so we have to
        /// calculate a list of x and y offsets at startup (look at setWidthAndHeight)
        /// </summary>
        private int[] xOffsets, yOffsets;

        /// <summary>
        /// Internal variables for current frame and row in use
        /// </summary>
        private int frameNo, rowNo;
        public bool movieframes = true;
      

        /// <summary>
        /// <para>For normal access, </para>
        /// <para>notice that we must be siliently at the framecount to loop</para>
        /// </summary>
        /// 
        public Bitmap SpriteBitmap
        {
            get { return spriteBitmap; }
            set
            {
                spriteBitmap = value;
                setWidthAndHeight();
            }
        }


         /// <summary>
         /// Frame numbers wrap both ways: going past the last frame returns to 0, and going below 0
         /// jumps to the last frame, so callers can simply add 1 each draw.
         /// </summary>
         public int FrameNo
        {
            get { return frameNo; }
            set
            {
                if (value < 0) frameNo = FrameCount - 1;
                else if (value >= FrameCount) frameNo = 0;
                else frameNo = value;
             
            }
        }

        /// <summary>
        /// control access to the rows, which are y-axis states
        /// </summary>
        public int RowNo
        {
            get { return rowNo; }
            set
            {
                // Rows clamp instead of wrapping, so out-of-range row requests show the first or
                // last row.
                if (value < 0) rowNo = 0;
                else if (value >= RowCount) rowNo = RowCount - 1;
                else rowNo = value;
            }
        }

        /// <summary>
        /// <para>This routine is called when we get the internal hooks
        /// for our bitmap.  It reads in the height and width and calculates the
        /// framecount (the width / framewidth) and the rowcount (height / framewidth)</para>
        /// <para>We use a handshaking mechanism in the bitmaps not to go to far outside the
        /// boundary of a single frame (or row)</para>
        /// </summary>
        private void setWidthAndHeight()
        {
            // Get the top and left pixel for its color code
            Color top = spriteBitmap.GetPixel(0, 0);

            // Start walking to the right until it changes
            // the color code.  When it does change, we know
            // what the width of each image is
            for (FrameWidth = 0;
                 (spriteBitmap.GetPixel(FrameWidth, 0) == top) && (FrameWidth < spriteBitmap.Width);
                 FrameWidth++) ;
            // Same thing for the height
            for (FrameHeight = 0;
                (spriteBitmap.GetPixel(0, FrameHeight) == top) && (FrameHeight < spriteBitmap.Height);
                FrameHeight++) ;

            // Now that we have the width and the height of each
            // frame, we can calculate the number of images there
            // are.  We count from zero, so subtract out
            // 1 when we do the calculation
            FrameCount = (spriteBitmap.Width - 1) / FrameWidth;
            RowCount = (spriteBitmap.Height - 1) / FrameHeight;

            // Using the frameCount and rowCount, let's calculate the offset for 
            // each frame, first by creating two lists to store them, then
            // filling them.
            xOffsets = new int[FrameCount]; yOffsets = new int[RowCount];
            // Offsets start at 1 to skip that first separator line, then step by one pitch: 1, 21,
            // 41 for the example above.
            xOffsets[0] = 1; yOffsets[0] = 1;
            for (int x = 1; x < FrameCount; x++)
                xOffsets[x] = xOffsets[x - 1] + FrameWidth;
            for (int y = 1; y < RowCount; y++)
                yOffsets[y] = yOffsets[y - 1] + FrameHeight;
        }

        /// <summary>
        /// <para>Draw is overloaded to send a (hopefully different) rectangle
        /// clipped to the playing area boundaries.</para>
        /// <para>It draws into the Graphics environment passed in at the
        /// currently appropriate framenumber and rownumber -- which are in turn
        /// derived from our speed and direction</para>
        /// </summary>
        /// <param name="g">the Graphics environment into which we are being drawn</param>
        /// <param name="spriteRectangle">the destination rectangle (not the same as the source rectangle).</param>
        public void Draw(Graphics g, Rectangle spriteRectangle)
        {
            // The source region is FrameWidth by FrameHeight starting at the offset, so it
            // includes the pixels of the next separator line; the image is scaled to the
            // destination rectangle.
            g.DrawImage(this.spriteBitmap, spriteRectangle, this.xOffsets[frameNo],
                this.yOffsets[rowNo], FrameWidth, FrameHeight, GraphicsUnit.Pixel, Settings.TransparentAttributes);
        }


        
        /// <summary>
        /// Construction runs the grid scan at once, so a malformed bitmap fails here rather than at
        /// draw time.
        /// </summary>
        public AnimatedBitmap(Bitmap inSpriteBitmap)
        {
            SpriteBitmap = inSpriteBitmap;

        }

    }
}
