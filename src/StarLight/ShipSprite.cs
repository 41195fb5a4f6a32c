/*
 * Models the player ship: which animation shows, where it sits, and its score, damage, fuel,
 * energy and shield counters. The state chooses the animation in Draw, which advances the shown
 * animation by one frame on each call. Movement input is gathered into XUpdateValue and
 * YUpdateValue and folded into xposition and yposition by Update. HitHasKilled switches the ship
 * to exploding; that state shows a single explosion frame and then falls back to the center view.
 * The constructor ends with Reset, so every counter starts from the values Reset assigns.
 */
using System.Drawing;
using Sensors;
using System.Media;

namespace StarLight
{
    /// <summary>
    /// Create an animated ship sprite
    /// </summary>
    public  class ShipSprite : BaseSprite
    {
        public AnimatedBitmap SpriteAnimatedBitmapRight;
        public AnimatedBitmap SpriteAnimatedBitmapLeft;
        public AnimatedBitmap SpriteAnimatedBitmapCenter;
        public int teller = 0;

        public int score = 0;
        public int damage = 0;    
        public int xposition = 0;
        public int yposition;
        public bool levelup = false;

        public AnimatedBitmap ExplosionAnimatedBimap;


        private ShipSpriteStates state;



        /// <summary>
        /// These starting values are overwritten by Reset, which the constructor calls, so a new
        /// ship has fuel 600 and energy 60; shield is not touched by Reset and stays 75.
        /// </summary>
        public int fuel = 750;
        public int shield = 75;
        public int energy = 75;
        private System.Drawing.Brush hitBrush = new SolidBrush(System.Drawing.Color.Yellow);

        // applied to the position in update
        public int XUpdateValue;
        public int YUpdateValue;

        public ShipSpriteStates State
        {
            get { return state; }
            set
            {
                switch (value)
                {
                    case ShipSpriteStates.exploding:
                        break;
                    case ShipSpriteStates.hit:
                        break;
                    case ShipSpriteStates.visibleright:
                        break;
                    case ShipSpriteStates.visibleleft:
                        break;
                    case ShipSpriteStates.visiblecenter:
                        break;
                    case ShipSpriteStates.invisible:
                        break;
                }
                state = value;
            }
        }
       
        /// <summary>
        /// Applies the pending movement deltas to the logical position and clears them, so each
        /// delta is used once; the parameters are unused and SpriteRectangle does not move here.
        /// </summary>
        public override void Update(int xspeed, int yspeed, GVector gvector)
        {
            xposition += this.XUpdateValue;
            yposition += this.YUpdateValue;
            XUpdateValue = 0;
            YUpdateValue = 0;
        }

        /// <summary>
        /// From BaseSprite - draw the sprite
        /// </summary>
        /// <param name="g">the Graphics environment onto which we draw</param>
        public override void Draw(Graphics g)
        {


            // Each visible state draws the current frame of its bitmap and then steps to the next
            // frame, wrapping to 0 at the end; the invisible state draws nothing.
            switch (this.State)
            {
                case ShipSpriteStates.visibleright:
                    SpriteAnimatedBitmapRight.Draw(g, this.SpriteRectangle);
                    SpriteAnimatedBitmapRight.FrameNo += 1;
                    break;
                case ShipSpriteStates.visibleleft:
                    SpriteAnimatedBitmapLeft.Draw(g, this.SpriteRectangle);
                    SpriteAnimatedBitmapLeft.FrameNo += 1;
                    break;
                case ShipSpriteStates.visiblecenter:
                    SpriteAnimatedBitmapCenter.Draw(g, this.SpriteRectangle);
                    SpriteAnimatedBitmapCenter.FrameNo += 1;
                    break;
                // The hit state reuses the center animation and clears the invulnerability
                // counter.
                case ShipSpriteStates.hit:
                     SpriteAnimatedBitmapCenter.Draw(g, this.SpriteRectangle);
                     SpriteAnimatedBitmapCenter.FrameNo += 1;
                     invulnerableCount = 0;
                     break;
                // Exploding draws one explosion frame and immediately switches to the center
                // state, so the explosion stays on screen for a single Draw call unless the state
                // is set to exploding again.
                case ShipSpriteStates.exploding: ExplosionAnimatedBimap.Draw(g, this.SpriteRectangle);
                    ExplosionAnimatedBimap.FrameNo += 1;
                    state = ShipSpriteStates.visiblecenter;
                    break;
                case ShipSpriteStates.invisible:
                    break;
            }

        }

        
        
        /// <summary>
        /// Restores the ship for a new game or life: the right-facing view at screen position (200,
        /// 200), logical position (0, 18), no pending movement or damage, and reduced fuel and
        /// energy.
        /// </summary>
        public override void  Reset()
        {
            hitCount = 0;
            invulnerableCount = 0;
            SpriteAnimatedBitmapRight.RowNo = 0;
            state = ShipSpriteStates.visibleright;
            SpriteRectangle.X = 200;
            SpriteRectangle.Y = 200;
            xposition = 0;
            yposition = 18;
            XUpdateValue = 0;
            YUpdateValue = 0;
            
            damage = 0;
            energy = 60;
            fuel = 600;
        }

        /// <summary>
        /// Called when a missile sprite thinks it hit us.
        /// </summary>
        /// <remarks>Any hit puts the ship into the exploding state and plays
        /// the explosion sound.</remarks>
        /// <param name="power">the incoming powerfactor provided by the MissileSprite</param>
        /// <returns>always true</returns>
        public bool HitHasKilled(int power)
        {
            // Selects the center bitmap row from the current hit count; RowNo clamps the value
            // into the bitmap's row range, so an out-of-range count shows the nearest row.
            SpriteAnimatedBitmapCenter.RowNo = hitCount;

             hitCount = 0;
            State = ShipSpriteStates.exploding;
            explodeSound.Play();

            return true;
        }

        private int invulnerableLimit = 30;
        private int invulnerableCount;
        public int HitLimit = 1;

        private SoundPlayer hitSound; 
        private SoundPlayer explodeSound;
        public int hitCount;

        /// <summary>
        /// Builds the three facing animations and the explosion animation and keeps both sounds for
        /// later use. The 10 by 10 placeholder rectangle is then resized to one frame of the
        /// right-facing bitmap before Reset positions the ship.
        /// </summary>
        public ShipSprite(
            Bitmap inSpriteBitmapRight, Bitmap inSpriteBitmapLeft, Bitmap inSpriteBitmapCenter,
           Bitmap inExplodingBitmap,
            SoundPlayer inHitSound, SoundPlayer inExplodeSound,
            Rectangle inBoundingRectangle )
            : base(new Rectangle(0,0,10,10),inBoundingRectangle)
        {
            SpriteAnimatedBitmapRight = new AnimatedBitmap(inSpriteBitmapRight);
            SpriteAnimatedBitmapLeft = new AnimatedBitmap(inSpriteBitmapLeft);
            SpriteAnimatedBitmapCenter = new AnimatedBitmap(inSpriteBitmapCenter);

            ExplosionAnimatedBimap = new AnimatedBitmap(inExplodingBitmap);

            hitSound = inHitSound;
            explodeSound = inExplodeSound;

            SpriteRectangle.Width = SpriteAnimatedBitmapRight.FrameWidth;
            SpriteRectangle.Height = SpriteAnimatedBitmapRight.FrameHeight;

            Reset();
        }
        

    }
}
