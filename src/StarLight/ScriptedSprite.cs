/*
 * Drives the movement, damage and drawing of game sprites. On each call, ScriptedSprite.Update
 * shifts a sprite by the scroll speed and then applies a movement pattern chosen by Tag: a patrol
 * back and forth, a periodic jump, a sliding shield or wire piece, or a rocket chasing a target.
 * AlienSprite, unitSprite and GuiItemSprite each keep a private state enum that Visible maps onto.
 * Draw reads that state: a hit shows one frame and then reverts to visible, and an explosion plays
 * until its FrameNo reads 0, which clears IsAlive. unitSprite.Updaten moves its deltax/deltay
 * toward a target or the ship and sends them back to the start position when a cycle ends.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Sensors;
using Touchdown.Properties;

namespace StarLight {
	public abstract class ScriptedSprite : BaseSprite {
		/// <summary>
		/// Static, so every scripted sprite shares the same ship and missile references.
		/// </summary>
		public static ShipSprite ship;
		public static MissileSprite missile;
		public int x;
		public int y;
		/// <summary>
		/// Direction flag for the patrol tags; for tags 37 and 41, true means position is
		/// increasing.
		/// </summary>
		public bool left;
		/// <summary>
		/// The offset along the sprite's patrol path for the patrol tags; for rockets (42, 43) it
		/// is instead the target x that x is steered toward.
		/// </summary>
		public int position;
		/// <summary>
		/// Frame counter that only Tag 55 uses.
		/// </summary>
		public int teller;
		public bool IsAlive;
		public int Tag;
		public int Tag2;
		/// <summary>
		/// The rocket's accumulated offset, kept between 0 and a per-tag cap so it cannot drift
		/// without limit.
		/// </summary>
		public int RocketX;
		public float Xfloat;
		public float Yfloat;
		public int Counter;
		public Point ResetSpritePosition;
		public AttackWave CurrentAttackWave;
		public abstract Boolean Visible { get; set; }
		/// <summary>
		/// Applies only the scroll offset, with no scripted movement.
		/// </summary>
		public void Updatefar(int xspeed, int yspeed) {
			x -= xspeed;
			y -= yspeed;
			SpriteRectangle.X = x;
			SpriteRectangle.Y = y;
		}
		/// <summary>
		/// Subtracts the scroll speed first, so scripted motion is layered on top of the world
		/// scroll. The tag moves are applied to x after SpriteRectangle has been updated, so they
		/// appear in the rectangle on the next call.
		/// </summary>
		public override void Update(int xspeed, int yspeed, GVector gvector) {
			x -= xspeed;
			y -= yspeed; 
			SpriteRectangle.X = x;
			SpriteRectangle.Y = y;

			// moving Scripted Sprites
			if (Tag != 99 & Tag != 46 & Tag != 16 & Tag != 0 & Tag != 48 & Tag != 38) {
				// Patrols between 0 and 200 in steps of 2, flipping direction at each end.
				if (Tag == 13) {
					if ((position > 0) & left) {
						x -= 2; position -= 2;
					} else {
						if ((position < 200) & !left) { x += 2; position += 2; }
					}
					if (position < 1) { left = false; }
					if (position > 199) { left = true; }
				} else if (Tag == 55) {
					// Runs a cycle of 142 frames: at teller 1 the sprite jumps 450 right, at 70 it
					// jumps back, and after 141 the counter restarts.
					teller++;
					if (teller == 1) { x += 450; position += 450; }
					if (teller == 70) { x -= 450; position -= 450; }
					if (teller > 141) { teller = 0; }
				} else if (Tag == 7) {
					if ((position > 0) & left) {
						x -= 8; position -= 8;
					} else {
						if ((position < 450) & !left) { x += 8; position += 8; }
					}
					if (position < 1) { left = false; }
					if (position > 449) { left = true; }
				} else if (Tag == 29) {
					if ((position > 0) & left) {
						x -= 7; position -= 7;
					} else {
						if ((position < 450) & !left) { x += 7; position += 7; }
					}
					if (position < 1) { left = false; }
					if (position > 449) { left = true; }
				} else if (Tag == 14) {
					// These are separate ifs, but left does not change between them, so at most
					// one of them moves the sprite.
					if ((position > 0) & left) {
						y -= 2; position -= 2;
					} if ((position < 200) & !left) {
						y += 2; position += 2;
					} if (position < 1) { left = false; }
					if (position > 199) { left = true; }
				} else if (Tag == 24) { // robot
					if ((position > -300) & left) {
						x -= 10; 
						position -= 10;
					} else { 
						if ((position < 400) & !left) {
							x += 10; position += 10;
						}
					}
					if (position < -299) { 
						left = false; 
						CurrentAttackWave.ASprite.SpriteAnimatedBitmap.FrameNo = 1;
						CurrentAttackWave.ASprite.SpriteAnimatedBitmap.movieframes = false;
					}
					if (position > 399) { 
						left = true; 
						CurrentAttackWave.ASprite.SpriteAnimatedBitmap.FrameNo = 0;
						CurrentAttackWave.ASprite.SpriteAnimatedBitmap.movieframes = false;
					}
				} else if (Tag == 37) { // shield
					// With position starting at 0, the shield becomes visible and moves +20 per
					// frame, reaching 240 after 12 frames. It then hides and moves back at -12 per
					// frame, taking 20 frames to return to 0.
					if (position < 1) {
						left = true;
						Visible = true;
					} else {
						if (position > 239) { left = false; Visible = false; }
					}
					if ((position > 0) & !left) {
						x -= 12; position -= 12;
					} else {
						if ((position < 240) & left) { x += 20; position += 20; }
					}
				} else if (Tag == 41) { // wires
					// Follows the same cycle as the shield, but with the visibility reversed.
					if (position < 1) {
						left = true;
						Visible = false;
					} else {
						if (position > 239) { left = false; Visible = true; }
					}
					if ((position > 0) & !left) {
						x -= 12; position -= 12;
					} else {
						if ((position < 240) & left) { x += 20; position += 20; }
					}
				} else if (Tag == 42) { // rocket1
					// Steps x 10 toward the target in position, only while x is inside (-300,
					// 300). RocketX caps the travel at 0..400.
					if (position > x & x < 300 & x > -300) {
						if (RocketX < 400) { x += 10; RocketX += 10; }
					} else if (position < x & x > -300 & x < 300 & RocketX > 0) { x -= 10; RocketX -= 10; }
				} else if (Tag == 43) { // rocket2
					// Steps x 8 toward the target, only while x is inside (-250, 250), with
					// RocketX capped at 0..370.
					if (position > x & x < 250 & x > -250) {
						if (RocketX < 370) { x += 8; RocketX += 8; }
					} else if (position < x & x > -250 & x < 250 & RocketX > 0) { x -= 8; RocketX -= 8; }
				}

			}
		}
		public override void Reset() {
			IsAlive = true;
			Counter = 0;
		}
		public ScriptedSprite(Rectangle inSpriteRectangle, Rectangle inBoundingRectangle)
			: base(inSpriteRectangle, inBoundingRectangle) { }
	}

	public class AlienSprite : ScriptedSprite {
		public int HitLimit = 2;
		public AnimatedBitmap SpriteAnimatedBitmap;
		public AnimatedBitmap ExplosionAnimatedBimap;

		private Brush hitBrush = new SolidBrush(Color.Red);
		public int hitCount;
		public int uniqueid = 0;

		public int doorunlock;
		public int nuclearunlock;
		public int waterunlock;

		private System.Media.SoundPlayer hitSound;
		private System.Media.SoundPlayer explodeSound;
		private AlienSpriteStates state;

		public AlienSprite(Bitmap inSpriteBitmap, Bitmap inExplodeBitmap, int myuiniqueid, System.Media.SoundPlayer inHitSound, System.Media.SoundPlayer inExplodeSound, Rectangle inBoundingRectangle)
			: base(new Rectangle(0, 0, 10, 10), inBoundingRectangle) {
			SpriteAnimatedBitmap = new AnimatedBitmap(inSpriteBitmap);
			ExplosionAnimatedBimap = new AnimatedBitmap(inExplodeBitmap);
			hitSound = inHitSound;
			uniqueid = myuiniqueid;
			explodeSound = inExplodeSound;
			SpriteRectangle.Width = SpriteAnimatedBitmap.FrameWidth;
			SpriteRectangle.Height = SpriteAnimatedBitmap.FrameHeight;
			Reset();
		}
		/// <summary>
		/// Adds power to hitCount and uses the total as the bitmap row, so damage shows as a
		/// different row. With HitLimit 2 and power 1, the first hit shows the hit state and plays
		/// the hit sound. The second hit reaches 2, so the sprite explodes and the method returns
		/// true. Tag 99 never explodes.
		/// </summary>
		public bool HitHasKilled(int power) {
			hitCount += power;
			SpriteAnimatedBitmap.RowNo = hitCount;
			if ((hitCount >= HitLimit) && (Tag != 99)) {
				hitCount = 0;
				State = AlienSpriteStates.exploding;
				return true;
			} else {
				State = AlienSpriteStates.hit;
				hitSound.Play();
				return false;
			}
		}
		public AlienSpriteStates State {
			// Only this setter plays the explode sound; Visible, Draw and Reset write the state
			// field directly, so they make no sound.
			set {
				switch (value) {
					case AlienSpriteStates.exploding:
						explodeSound.Play();
						break;
				}
				state = value;
			}
			get {
				return state;
			}
		}
		public override bool Visible {
			get {
				return (state == AlienSpriteStates.visible);
			}
			set {
				if (value) {
					state = AlienSpriteStates.visible;
				} else {
					state = AlienSpriteStates.invisible;
				}
			}
		}
		public override void Draw(Graphics g) {
			switch (State) {
				case AlienSpriteStates.visible:
					SpriteAnimatedBitmap.Draw(g, SpriteRectangle);
					// Advances the frame only while movieframes is set, so a frame pinned by the
					// robot script stays in place.
					if (SpriteAnimatedBitmap.movieframes) {
						SpriteAnimatedBitmap.FrameNo += 1;
					}
					break;
				case AlienSpriteStates.hit:
					SpriteAnimatedBitmap.Draw(g, SpriteRectangle);
					// A hit always advances one frame, then drops back to visible for the next
					// draw.
					SpriteAnimatedBitmap.FrameNo += 1;
					state = AlienSpriteStates.visible;
					break;
				case AlienSpriteStates.exploding:
					ExplosionAnimatedBimap.Draw(g, SpriteRectangle);
					ExplosionAnimatedBimap.FrameNo += 1;
					// Waits for FrameNo to read 0 again after advancing, then hides the sprite and
					// marks it dead.
					if (ExplosionAnimatedBimap.FrameNo == 0) {
						State = AlienSpriteStates.invisible;
						IsAlive = false;
					}
					break;
				case AlienSpriteStates.invisible:
					break;

			}
		}
		public override void Reset() {
			base.Reset();
			hitCount = 0;
			SpriteAnimatedBitmap.RowNo = 0;
			// A reset alien starts invisible and must be made visible before it draws.
			state = AlienSpriteStates.invisible;
		}
	}
	
	public class unitSprite : ScriptedSprite {
		public int HitLimit = 2;
		public int uniqueid = 2;
		public int movespeed = 3;
		private Brush hitBrush = new SolidBrush(Color.Red);
		public AnimatedBitmap SpriteAnimatedBitmap;
		public AnimatedBitmap ExplosionAnimatedBimap;
		private int hitCount;
		public int startx;
		public int starty;
		public int lifetime;
		public int movetox;
		public int movetoy;
		public int deltax;
		public int deltay;
		public bool playsound;
		public bool destroyed;
		public bool startmoving;
		private unitSpriteStates state;

		public unitSprite(Bitmap inSpriteBitmap, Bitmap inExplodeBitmap, byte MyTag, int myuniqueid, int ix, int iy, int mymovetox, int mymovetoy, Rectangle inBoundingRectangle)
			: base(new Rectangle(0, 0, 10, 10), inBoundingRectangle) {
			SpriteAnimatedBitmap = new AnimatedBitmap(inSpriteBitmap);
			ExplosionAnimatedBimap = new AnimatedBitmap(inExplodeBitmap);
			SpriteRectangle.Width = SpriteAnimatedBitmap.FrameWidth;
			SpriteRectangle.Height = SpriteAnimatedBitmap.FrameHeight;
			Tag = MyTag;
			Visible = true;
			// deltax/deltay hold the working position and begin at the start point that each cycle
			// returns to.
			deltax = ix;
			deltay = iy;
			startx = ix;
			starty = iy;
			uniqueid = myuniqueid;
			movetox = mymovetox;
			movetoy = mymovetoy;
			Reset();
		}
		public bool HitHasKilled(int power) {
			hitCount += power;
			SpriteAnimatedBitmap.RowNo = hitCount;
			if ((hitCount >= HitLimit) && (Tag != 99)) {
				hitCount = 0;
				State = unitSpriteStates.exploding;
				return true;
			} else {
				State = unitSpriteStates.hit;
				return false;
			}
		}
		public unitSpriteStates State {
			set {
				state = value;
			}
			get {
				return state;
			}
		}
		public override bool Visible {
			get {
				return (state == unitSpriteStates.visible);
			}
			set {
				if (value) {
					state = unitSpriteStates.visible;
				} else {
					state = unitSpriteStates.invisible;
				}
			}
		}
		/// <summary>
		/// Called once per frame. Each tag moves deltax/deltay, and at the end of a cycle returns
		/// them to startx/starty. It sets playsound for the caller and shows the sprite again
		/// unless it is destroyed.
		/// </summary>
		public void Updaten(float xpos, float ypos, int shipx, int shipy) {
			if (Tag == 3) {
				// Rises 10 per call until deltay is at or below movetoy.
				if (deltay > movetoy) {
					deltay -= 10;
				};
				lifetime++;
				if (lifetime > 35) {
					if (!destroyed) {
						Visible = true;
					}
					// Next(0, 7) gives 0..6, so the next cycle lasts between 30 and 36 calls.
					lifetime = new Random().Next(0, 7);
					deltax = startx;
					deltay = starty;
					playsound = true;
				}

			} else if (Tag == 1) {
				// Steps 10 per axis toward the target. The restart needs both axes to land exactly
				// on movetox/movetoy, so the start-to-target distances must be multiples of 10.
				if (deltax < movetox) {
					deltax += 10;
				} else if (deltax > movetox) {
					deltax -= 10;
				}
				if (deltay < movetoy) {
					deltay += 10;
				} else if (deltay > movetoy) {
					deltay -= 10;
				}
				if ((deltax == movetox) & (deltay == movetoy)) {
					deltax = startx;
					deltay = starty;
					if (!destroyed) {
						Visible = true;
					}
					playsound = true;
				}

			} else if (Tag == 2) {
				lifetime++;
				// Restarting at 2 gives a cycle of 27 calls; the first cycle, starting from 0,
				// lasts 29.
				if (lifetime > 28) {
					lifetime = 2;
					if (!destroyed) {
						Visible = true;
					}
					deltax = startx;
					deltay = starty;
					playsound = true;
				} else {
					// centre
					if ((deltax) < ((int)xpos + shipx)) {
						deltax += 10;
					} else {
						deltax -= 10;
					}
					if (deltay < (shipy)) {
						deltay += 5;

					} else if (deltay > (shipy)) {
						deltay -= 5;

					}
				}
			} else if (Tag == 4) {
				// Falls 10 per call, then restarts like Tag 3.
				deltay += 10;
				lifetime++;
				if (lifetime > 35) {
					if (!destroyed) {
						Visible = true;
					}
					lifetime = new Random().Next(0, 7);
					deltax = startx;
					deltay = starty;
					playsound = true;
				}

			} else if (Tag == 5) { // Zzphere move with everything in motion
				lifetime++;
				if (lifetime > 28) {
					lifetime = 2;
					if (!destroyed) {
						Visible = true;
					}
					deltax = startx;
					deltay = starty;
					playsound = true;
				} else {
					// centre
					if ((deltax) < ((int)xpos + shipx)) {
						deltax += 10;
					} else {
						deltax -= 10;
					}
					// Like Tag 2, but the upward test includes ypos while the downward test
					// compares against shipy alone.
					if ((deltay) < ((int)ypos + shipy)) {
						deltay += 5;
					} else {
						if (deltay > (shipy)) { deltay -= 5; };
					}
				}
			}
		}
		public override void Draw(Graphics g) {
			switch (State) {
				case unitSpriteStates.visible:
					SpriteAnimatedBitmap.Draw(g, SpriteRectangle);
					// Visible units always animate, unlike aliens, which also check movieframes.
					SpriteAnimatedBitmap.FrameNo += 1;
					break;
				case unitSpriteStates.hit:
					// A hit frame is drawn without advancing the animation.
					SpriteAnimatedBitmap.Draw(g, SpriteRectangle);
					state = unitSpriteStates.visible;
					break;
				case unitSpriteStates.exploding:
					ExplosionAnimatedBimap.Draw(g, SpriteRectangle);
					ExplosionAnimatedBimap.FrameNo += 1;
					if (ExplosionAnimatedBimap.FrameNo == 0) {
						State = unitSpriteStates.invisible;
						IsAlive = false;
					}
					break;
				case unitSpriteStates.invisible:
					break;
			}
		}
		public override void Reset() {
			base.Reset();
			hitCount = 0;
			SpriteAnimatedBitmap.RowNo = 0;
			// Unlike an alien, a reset unit starts visible.
			state = unitSpriteStates.visible;
		}
	}
		
		
	public class GuiItemSprite : ScriptedSprite {
		private Brush hitBrush = new SolidBrush(Color.Red);
		public AnimatedBitmap SpriteAnimatedBitmap;
		public AnimatedBitmap ExplosionAnimatedBimap;
		private BuildingSpriteStates state;
		public int X;
		public int Y;
		public Boolean buildable;
		public GuiItemSprite(Bitmap inSpriteBitmap, Bitmap inExplodeBitmap, byte MyTag, int posx, int posy, Rectangle inBoundingRectangle)
			: base(new Rectangle(0, 0, 10, 10), inBoundingRectangle) {
			SpriteAnimatedBitmap = new AnimatedBitmap(inSpriteBitmap);
			ExplosionAnimatedBimap = new AnimatedBitmap(inExplodeBitmap);
			SpriteRectangle.Width = SpriteAnimatedBitmap.FrameWidth;
			SpriteRectangle.Height = SpriteAnimatedBitmap.FrameHeight;
			// Fixed on screen at posx/posy, because this class applies no scroll or script itself.
			Tag = MyTag; X = posx; Y = posy; SpriteRectangle.X = posx; SpriteRectangle.Y = posy; Visible = false;
		}
		public BuildingSpriteStates State {
			set {
				state = value;
			}
			get {
				return state;
			}
		}
		public override bool Visible {
			get {
				return (state == BuildingSpriteStates.visible);
			}
			set {
				if (value) {
					state = BuildingSpriteStates.visible;
				} else {
					state = BuildingSpriteStates.invisible;
				}
			}
		}
		public override void Draw(Graphics g) {
			// Draws regardless of state, so Visible does not hide a GUI item here.
			SpriteAnimatedBitmap.Draw(g, SpriteRectangle);
		}
		public override void Reset() {
			base.Reset();
			SpriteAnimatedBitmap.RowNo = 0;
			state = BuildingSpriteStates.visible;
		}
	}
}
