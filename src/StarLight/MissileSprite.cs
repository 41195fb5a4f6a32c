/*
 * Models one reusable missile as a small state machine. A loaded missile is idle and invisible;
 * Fire launches it from a given point, choosing its direction from the firing ship's state and its
 * weapon type from the caller. Each Update then moves it by rules specific to the weapon type, and
 * once it passes that weapon's bounds it drops back to loaded, ready to be fired again. Draw
 * chooses the bitmap from the same weapon type and direction, and skips drawing entirely while
 * loaded. The tilt-steered weapon takes its movement from the GVector passed to Update.
 */
using System.Drawing;
using Sensors;
using System.Media;

namespace StarLight
{
    /// <summary>
    /// Create a sprite that models a missile
    /// </summary>
    public class MissileSprite : BaseSprite
    {
        public Brush missileBrush;

        /// <summary>
        /// One animated bitmap per weapon look and direction: Right, Left and Center serve weapon
        /// 1, missile2 serves weapon 2, 3Right and 3Left serve weapon 3 (whose center direction
        /// reuses Center), and 4 serves weapon 4.
        /// </summary>
        public AnimatedBitmap SpriteAnimatedBitmapRight;
        public AnimatedBitmap SpriteAnimatedBitmapLeft;
        public AnimatedBitmap SpriteAnimatedBitmapCenter;
        public AnimatedBitmap SpriteAnimatedBitmapmissile2;
        public AnimatedBitmap SpriteAnimatedBitmap3Right;
        public AnimatedBitmap SpriteAnimatedBitmap3Left;
        public AnimatedBitmap SpriteAnimatedBitmap4;
        public AnimatedBitmap ExplosionAnimatedBimap;

        /// <summary>
        /// The movable state of the Missile
        /// </summary>
        private MissileSpriteStates state;

        /// <summary>
        /// Pixels moved per Update: MissileSpeed drives weapons 1 and 3, MissileSpeed2 drives
        /// weapon 2; weapon 4 ignores both.
        /// </summary>
        public int MissileSpeed = 15;
        public int MissileSpeed2 = 30;

        /// <summary>
        /// Weapon type, 1 to 4, selecting both the drawing branch in Draw and the motion branch in
        /// Update; any other value makes the missile neither move nor draw.
        /// </summary>
        public int rocket2weapon = 1;
        public int MissilePower = 1;

        private SoundPlayer fireSound;

        /// <summary>
        /// Exposes the flight state directly; setting it to loaded stops the missile and lets the
        /// next Fire launch it.
        /// </summary>
        public MissileSpriteStates State
        {
            get { return state; }
            set { state = value; }
        }


        /// <summary>
        /// From BaseSprite - draw the sprite
        /// </summary>
        /// <param name="g">the Graphics environment onto which we draw</param>
        public override void Draw(Graphics g)
        {
            // Weapon 2 uses one bitmap for every direction, and the destination rectangle is
            // resized to that whole bitmap's width and height before each draw.
            if (rocket2weapon == 2 & this.state != MissileSpriteStates.loaded) //extra missile.gif
            {
                
                SpriteRectangle.Width = SpriteAnimatedBitmapmissile2.SpriteBitmap.Width;
                SpriteRectangle.Height = SpriteAnimatedBitmapmissile2.SpriteBitmap.Height;
                SpriteAnimatedBitmapmissile2.Draw(g, SpriteRectangle);
            }
            // Weapon 1 picks its bitmap by direction and resizes the rectangle to the full bitmap
            // size before drawing.
            if (rocket2weapon == 1 & this.state != MissileSpriteStates.loaded)    // extra 2 missile 
            {
             
                switch (state)
                {
                    case MissileSpriteStates.loaded:
                        break;
                    case MissileSpriteStates.flyingright:
                        SpriteRectangle.Width = SpriteAnimatedBitmapLeft.SpriteBitmap.Width;
                        SpriteRectangle.Height = SpriteAnimatedBitmapLeft.SpriteBitmap.Height;
                        SpriteAnimatedBitmapRight.Draw(g, SpriteRectangle);
                        break;
                     case MissileSpriteStates.flyingleft:
                        SpriteRectangle.Width = SpriteAnimatedBitmapLeft.SpriteBitmap.Width;
                        SpriteRectangle.Height = SpriteAnimatedBitmapLeft.SpriteBitmap.Height;
                        SpriteAnimatedBitmapLeft.Draw(g, SpriteRectangle);
                        break;
                     case MissileSpriteStates.flyingcenter:
                        SpriteRectangle.Width = SpriteAnimatedBitmapCenter.SpriteBitmap.Width;
                        SpriteRectangle.Height = SpriteAnimatedBitmapCenter.SpriteBitmap.Height;
                        SpriteAnimatedBitmapCenter.Draw(g, SpriteRectangle);
                        break;

                } //round missile.gif
            }
            // Weapon 3 uses its own right and left bitmaps and shares the Center bitmap with
            // weapon 1 when flying straight down.
            if (rocket2weapon == 3 & this.state != MissileSpriteStates.loaded) //arrow missile.gif
            {
                
                switch (state)
                {
                    case MissileSpriteStates.loaded:
                        break;
                    case MissileSpriteStates.flyingright:
                        SpriteRectangle.Width = SpriteAnimatedBitmap3Left.SpriteBitmap.Width;
                        SpriteRectangle.Height = SpriteAnimatedBitmap3Left.SpriteBitmap.Height;
                        SpriteAnimatedBitmap3Right.Draw(g, SpriteRectangle);
                        break;
                    case MissileSpriteStates.flyingleft:
                        SpriteRectangle.Width = SpriteAnimatedBitmap3Left.SpriteBitmap.Width;
                        SpriteRectangle.Height = SpriteAnimatedBitmap3Left.SpriteBitmap.Height;
                        SpriteAnimatedBitmap3Left.Draw(g, SpriteRectangle);
                        break;
                    case MissileSpriteStates.flyingcenter:
                        SpriteRectangle.Width = SpriteAnimatedBitmapCenter.SpriteBitmap.Width;
                        SpriteRectangle.Height = SpriteAnimatedBitmapCenter.SpriteBitmap.Height;
                        SpriteAnimatedBitmapCenter.Draw(g, SpriteRectangle);
                        break;

                } //remote_missile.gif

            }
            // Weapon 4 always draws at a fixed 25 by 24 size with the same bitmap in every
            // direction, and advances its frame before each draw; FrameNo wraps to 0 after the
            // last frame, so the animation loops.
            if (rocket2weapon == 4 & this.state != MissileSpriteStates.loaded) // round missile.gif
            {
                SpriteRectangle.Width = 25;
                SpriteRectangle.Height = 24;
                SpriteAnimatedBitmap4.FrameNo += 1;
                switch (state)
                {
                    case MissileSpriteStates.loaded:
                        break;
                    case MissileSpriteStates.flyingright:
                        SpriteAnimatedBitmap4.Draw(g, SpriteRectangle);
                        break;
                    case MissileSpriteStates.flyingleft:
                        SpriteAnimatedBitmap4.Draw(g, SpriteRectangle);
                        break;
                    case MissileSpriteStates.flyingcenter:
                        SpriteAnimatedBitmap4.Draw(g, SpriteRectangle);
                        break;

                } //energie missile.gif


            }
      
        }

        /// <summary>
        /// Moves a flying missile one step and recycles it to loaded once it leaves the range for
        /// its weapon type; xspeed and yspeed are not used, and a loaded missile does not move.
        /// </summary>
        public override void  Update(int xspeed, int yspeed,GVector gvector)
        {
            if (this.rocket2weapon == 2  )   // extra 1 missile 
            {
                switch (state)
                {
                    case MissileSpriteStates.loaded:
                        break;
                    case MissileSpriteStates.flyingright:

                        // Weapon 2 moves 30 pixels per step: fired from X = 0 it reaches 450 after
                        // 15 updates (not yet past the limit) and 480 after 16, which returns it
                        // to loaded.
                        SpriteRectangle.X += MissileSpeed2;
                        if (SpriteRectangle.X > 450)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingleft:

                        SpriteRectangle.X -= MissileSpeed2;
                        if (SpriteRectangle.X < -300)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingcenter:

                        SpriteRectangle.Y += MissileSpeed2;
                        if (SpriteRectangle.Y > 350)
                            state = MissileSpriteStates.loaded;
                        break;

                }
            }
            if (this.rocket2weapon == 1)
            {
                switch (state)
                {
                    case MissileSpriteStates.loaded:
                        break;
                    case MissileSpriteStates.flyingright:

                        SpriteRectangle.X += MissileSpeed;
                        if (SpriteRectangle.X > 800)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingleft:

                        SpriteRectangle.X -= MissileSpeed;
                        if (SpriteRectangle.X < -300)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingcenter:

                        SpriteRectangle.Y += MissileSpeed;
                        if (SpriteRectangle.Y > 800)
                            state = MissileSpriteStates.loaded;
                        break;

                }
            }
            if (this.rocket2weapon == 3  )   
            {
                switch (state)
                {
                    case MissileSpriteStates.loaded:
                        break;
                    case MissileSpriteStates.flyingright:

                        // Weapon 3 flies diagonally: each step to the side covers twice the
                        // distance it drops, so with MissileSpeed 15 that is 30 pixels across and
                        // 15 down.
                        SpriteRectangle.X += MissileSpeed * 2;
                        SpriteRectangle.Y += MissileSpeed;
                        if (SpriteRectangle.X > 800)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingleft:

                        SpriteRectangle.X -= MissileSpeed * 2;
                        SpriteRectangle.Y += MissileSpeed;
                        if (SpriteRectangle.X < -300)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingcenter:
                      
                        SpriteRectangle.Y += MissileSpeed;
                        if (SpriteRectangle.Y > 800)
                            state = MissileSpriteStates.loaded;
                        break;

                }
            }
            if (this.rocket2weapon == 4  )   // extra 1 missile 
            {
                switch (state)
                {
                    case MissileSpriteStates.loaded:
                        break;
                    case MissileSpriteStates.flyingright:

                        // Weapon 4 is steered by tilt rather than its launch direction: gvector.Y
                        // sets the horizontal step and gvector.X the vertical one, offset by 4.
                        // With gvector.Y = 2 and gvector.X = 0 the missile moves 6 pixels right
                        // and 12 up; at gvector.X = -4 it stops moving vertically.
                        SpriteRectangle.X += ((int)(gvector.Y * 3));
                        SpriteRectangle.Y -= ((int)((gvector.X + 4) * 3));
                        // Recycled once X passes 1800 or drops below -300, or Y leaves -300 to 800,
                        // whichever way the tilt steers it.
                        if (SpriteRectangle.X > 1800 || SpriteRectangle.X < -300 || SpriteRectangle.Y < -300 || SpriteRectangle.Y > 800)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingleft:

                        SpriteRectangle.X += ((int)(gvector.Y * 3 ));
                        SpriteRectangle.Y -= ((int)((gvector.X +4) * 3));
                        if (SpriteRectangle.X > 1800 || SpriteRectangle.X < -300 || SpriteRectangle.Y < -300 || SpriteRectangle.Y > 800)
                            state = MissileSpriteStates.loaded;
                        break;
                    case MissileSpriteStates.flyingcenter:
                        // dit programma word gestart met richting center

                        SpriteRectangle.X += ((int)(gvector.Y * 3 ));
                        SpriteRectangle.Y -= ((int)((gvector.X + 4) * 3));
                        if (SpriteRectangle.X > 1800 || SpriteRectangle.X < -300 || SpriteRectangle.Y < -300 || SpriteRectangle.Y > 800)
                            state = MissileSpriteStates.loaded;
                        break;

                }
            }
        }

        /// <summary>
        /// Returns the missile to the idle state so Draw skips it and Fire can launch it; its
        /// position is left as it was.
        /// </summary>
        public override void Reset()
        {
            state = MissileSpriteStates.loaded;
        }

        /// <summary>
        /// Launches the missile only when it is loaded; a missile already in flight ignores the
        /// call, so a shot cannot restart a missile mid-flight.
        /// </summary>
        public void Fire(int x, int y,
       ShipSpriteStates ShipState, SoundPlayer fireSound, SoundPlayer fire2Sound, int myrocket2weapon)
        {
              switch (state)
            {
                  case MissileSpriteStates.loaded:

                    // The weapon type is taken from the caller at launch, so a single
                    // MissileSprite can fly as any weapon type from one shot to the next.
                    this.rocket2weapon = myrocket2weapon;
                    SpriteRectangle.X = x;
                    // The launch point is the given x with the given y shifted down 30 pixels.
                    SpriteRectangle.Y = y + 30;
                    
                    // Direction follows the ship's facing. If the ship is hit, exploding or
                    // invisible, no branch matches and the missile stays loaded, yet its weapon
                    // type and position have still been changed and the sound below still plays.
                    if (ShipState == ShipSpriteStates.visibleright)
                    {
                        state = MissileSpriteStates.flyingright;
                    }
                    if (ShipState == ShipSpriteStates.visibleleft)
                    {
                        state = MissileSpriteStates.flyingleft;
                    }
                    if (ShipState == ShipSpriteStates.visiblecenter)
                    {
                        state = MissileSpriteStates.flyingcenter;
                    }

                    // Weapon 2 has its own launch sound; weapons 1, 3 and 4 share fireSound.
                    if (myrocket2weapon == 2)
                    {
                        fire2Sound.Play();
                    }
                    else
                    {
                        fireSound.Play();
                    }
                    break;
            }
        }

        /// <summary>
        /// Builds an animated bitmap for every weapon look plus the explosion, then sizes the
        /// starting rectangle to one frame of the right-facing bitmap in place of the 10 by 10
        /// placeholder. Reset leaves the missile loaded, so nothing shows until Fire is called.
        /// </summary>
        public MissileSprite(
            Bitmap inSpriteBitmapRight, Bitmap inSpriteBitmapLeft, Bitmap inSpriteBitmapCenter,
            Bitmap inSpriteBitmapmissile2, Bitmap inSpriteBitmap3Right, Bitmap inSpriteBitmap3Left,
            Bitmap inSpriteBitmap4, Bitmap inExplodingBitmap,
            SoundPlayer inHitSound,
            Rectangle inBoundingRectangle)
            : base(new Rectangle(0, 0, 10, 10), inBoundingRectangle)
        {
            SpriteAnimatedBitmapRight = new AnimatedBitmap(inSpriteBitmapRight);
            SpriteAnimatedBitmapLeft = new AnimatedBitmap(inSpriteBitmapLeft);
            SpriteAnimatedBitmapCenter = new AnimatedBitmap(inSpriteBitmapCenter);
            SpriteAnimatedBitmapmissile2 = new AnimatedBitmap(inSpriteBitmapmissile2);
            SpriteAnimatedBitmap3Right = new AnimatedBitmap(inSpriteBitmap3Right);
            SpriteAnimatedBitmap3Left = new AnimatedBitmap(inSpriteBitmap3Left);
            SpriteAnimatedBitmap4 = new AnimatedBitmap(inSpriteBitmap4);

            ExplosionAnimatedBimap = new AnimatedBitmap(inExplodingBitmap);

            SpriteRectangle.Width = SpriteAnimatedBitmapRight.FrameWidth;
            SpriteRectangle.Height = SpriteAnimatedBitmapRight.FrameHeight;

            Reset();
        }

    }
}
