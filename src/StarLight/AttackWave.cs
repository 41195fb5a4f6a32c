/*
 * Each AttackWave wraps a single AlienSprite with its own position and a SpriteValue, and settles
 * what happens when a missile or the player ship touches that sprite. Ground is the factory. It
 * builds the wave, refreshes the shared scale factors from the bounding rectangle, maps
 * spriteValue to the sprite's Tag (and sometimes Tag2), then calls ResetWave. CheckForHitScore
 * branches on Tag, while CheckForShipCollide branches first on Tag and then on SpriteValue, so the
 * Tag chosen in Ground decides which rules apply.
 */
using System.Drawing;
using System.Collections;
using System.Windows.Forms;
using System.Media;

namespace StarLight
{
	public class AttackWave
	{
		public int x;
		public int y;
		
		/// <summary>
		/// Static, so every call to Ground overwrites them for all waves; they hold the travel room
		/// per percent of the last bounding rectangle.
		/// </summary>
		private static float Xf;
		private static float Yf;

		private static int spriteWidth;
		private static int spriteHeight;
		
		public AlienSprite ASprite;
		public int SpriteValue;

		/// <summary>
		/// Runs only when the missile overlaps a visible sprite, and returns 0 otherwise. Special
		/// tags return fixed codes, and tags 27, 28 and 53 only die once the matching unlock
		/// counter passes its threshold. Any other tag takes damage equal to MissilePower and
		/// returns SpriteValue on a kill. Most branches set the missile back to loaded.
		/// </summary>
		public int CheckForHitScore(MissileSprite missile, ArrayList rockets, int doorunlock, int nuclearunlock,int waterunlock)
		{
			if((missile.SpriteRectangle.IntersectsWith(ASprite.SpriteRectangle)) && (ASprite.State == AlienSpriteStates.visible))
			{
				// For Tag 46 this whole block is skipped, and the check further down also leaves
				// the missile's state untouched, so the call returns 0.
				if (ASprite.Tag != 46)
				{
					if (ASprite.Tag == 21)
					{
						ASprite.HitHasKilled(100);
						missile.State = MissileSpriteStates.loaded;
						return 33;
					}
					if (ASprite.Tag == 48) 
					{
						ASprite.HitHasKilled(100);
						missile.State = MissileSpriteStates.loaded;
						return 74;
					}
					if (ASprite.Tag == 14) 
					{
						ASprite.HitHasKilled(100);
						missile.State = MissileSpriteStates.loaded;
						return 75;
					}
					if (ASprite.Tag == 27) 
					{
						if (doorunlock > 1)
						{
							ASprite.HitHasKilled(100);
						}
						missile.State = MissileSpriteStates.loaded;
						return 1;
					}
					if (ASprite.Tag == 28) 
					{
						if (doorunlock > 3)
						{
							ASprite.HitHasKilled(100);
						}
						missile.State = MissileSpriteStates.loaded;
						return 1;
					}
					if (ASprite.Tag == 53) 
					{
						if (nuclearunlock > 1)
						{
							ASprite.HitHasKilled(100);
						}
						missile.State = MissileSpriteStates.loaded;
						return 1;
					}
					if (ASprite.Tag == 54) 
					{
						ASprite.HitHasKilled(100);
						missile.State = MissileSpriteStates.loaded;
						return 34;
					}
					if (ASprite.Tag == 57) 
					{
						ASprite.HitHasKilled(100);
						missile.State = MissileSpriteStates.loaded;
						return 35;
					}
					// Unlike its neighbours, this branch kills the sprite without resetting the
					// missile's state.
					if (ASprite.Tag == 58) 
					{
						ASprite.HitHasKilled(100);
						return 1;
					}
					if (ASprite.Tag == 56) 
					{
						if (waterunlock > 3)
						{
							ASprite.HitHasKilled(20);
						}
						missile.State = MissileSpriteStates.loaded;
						// The 98 result depends on hitCount reaching exactly 100 after the
						// HitHasKilled(20) call above.
						if (ASprite.hitCount == 100)
						{
							return (98);
						}
						return 1;
					}
					if (ASprite.Tag == 7) 
					{
						missile.State = MissileSpriteStates.loaded;
						return 1;
					}
					// Default path. A killing hit hides and marks destroyed every entry in rockets
					// whose uniqueid matches this sprite. Every element of rockets must be a
					// unitSprite, or the foreach cast throws.
					if(ASprite.HitHasKilled(missile.MissilePower)) 
					{
						missile.State = MissileSpriteStates.loaded;
						foreach (unitSprite sprite in rockets)
						{
							if (sprite.uniqueid == this.ASprite.uniqueid)
							{
								sprite.Visible = false;
								sprite.destroyed = true;
							}
						}
						return this.SpriteValue;
					}
				}
				// Reached on a non-killing default hit; it sets the missile back to loaded and
				// scores nothing.
				if (ASprite.Tag != 46)
				{
					missile.State = MissileSpriteStates.loaded;
				}
				return 0;
			}
			
			return 0;
		}

		/// <summary>
		/// Returns true when contact had an effect, and false when there is no overlap, the sprite
		/// is not visible, or the tag is 46. Tag checks come before the SpriteValue chain, so a
		/// sprite left with Tag 99 by Ground (for example spriteValue 4) takes the Tag 99 branch
		/// and never reaches the SpriteValue == 4 test.
		/// </summary>
		public bool CheckForShipCollide(ShipSprite ship)
		{
			if((ship.SpriteRectangle.IntersectsWith(ASprite.SpriteRectangle)) && (ASprite.State == AlienSpriteStates.visible))
			{
				if (ASprite.Tag == 99)
				{
					ship.HitHasKilled(1);
					// With integer shields, shield < 11 means 10 or less, which is the same split
					// the fallback at the end uses with shield > 10.
					if (ship.shield < 11)
					{
						ship.damage += 10;
					}
					else
					{
						ship.shield -= 10;
					}
					return true;
				}

				// Tag 46 shoves the ship rightward but has no return here, so control reaches the
				// final return false.
				if (ASprite.Tag == 46)
				{
					ship.XUpdateValue = 12;
					ship.State = ShipSpriteStates.visibleright;
				}
				else
				{
					if (ASprite.Tag == 48)
					{
						ship.damage += 20;
						ship.HitHasKilled(1);
						ASprite.HitHasKilled(50);
						return true;
					}
					// Pickup case. Fuel is added only below 700, so it tops out at 999. Damage
					// drops by 30 but stops at 0, and shield gains 30 only below 70. Setting Tag
					// to 1 afterwards changes how later Tag checks treat this sprite.
					if (this.SpriteValue == 5)
					{
						ASprite.Visible = false;
						if (ship.fuel < 700)
						{
							ship.fuel += 300;
						}
						if (ship.damage > 30)
						{
							ship.damage -= 30;
						}
						else
						{
							ship.damage = 0;
						}
						if (ship.shield < 70)
						{
							ship.shield += 30;
						}
						ASprite.Tag = 1;
						return true;
					}
					else
					{
						if (this.SpriteValue == 4)
						{
							ship.HitHasKilled(1);
							return true;
						}
						else
						{
							if (this.SpriteValue == 3)
							{
								ship.HitHasKilled(1);
								return true;
							}
							else
							{
								if (this.SpriteValue == 14)
								{
									ship.HitHasKilled(1);
									ship.damage += 10;
									ASprite.HitHasKilled(100);
									return true;
								}
								else
								{
									if ((this.SpriteValue == 13) || (this.SpriteValue == 18))
									{
										ship.HitHasKilled(1);
										ship.damage += 10;
										ASprite.HitHasKilled(100);
										return true;
									}
									else
									{
										if (this.SpriteValue == 26)
										{
											ship.HitHasKilled(1);
											ship.damage += 10;
											ASprite.HitHasKilled(100);
											return true;
										}
										else
										{
											if (this.SpriteValue == 7)
											{
												ship.HitHasKilled(1);
												ship.damage += 5;
												return true;
											}
											else
											{
												if (this.SpriteValue == 29)
												{
													ship.HitHasKilled(1);
													ship.damage += 5;
													return true;
												}
												else
												{
													if (this.SpriteValue == 40)
													{
														ship.levelup = true;
														return true;
													}
													else
													{
														if (this.SpriteValue == 42)
														{
															ship.damage += 5;
															ship.HitHasKilled(1);
															return true;
														}
														else
														{
															if (this.SpriteValue == 43)
															{
																ship.damage += 5;
																ship.HitHasKilled(1);
																return true;
															}
															else
															{
																// Lifts the ship one pixel and reduces YUpdateValue.
																// Shield creeps up by 1 to a cap of 100, and damage
																// drops only while it is above 60, e.g. 65 becomes
																// 55.
																if (this.SpriteValue == 16)
																{
																	ship.SpriteRectangle.Y -= 1;
																	ship.YUpdateValue--;
																	if (ship.shield < 100)
																	{
																		ship.shield++;
																	}
																	if (ship.damage > 60)
																	{
																		ship.damage -= 10;
																	}
																	return true;
																}
																else
																{
																	// Fallback for any other value: the shield absorbs
																	// 10 while above 10; otherwise the ship takes 10
																	// damage.
																	if (ship.shield > 10)
																	{
																		ship.shield -= 10;
																	}
																	else
																	{
																		ship.damage += 10;
																	}
																	ship.HitHasKilled(1);
																	return true;
																}
															}
														}
													}
												}
											}
										}
									}
								}
							}
						}
					}
				}
			}
			
			return(false);
		}

		/// <summary>
		/// Stores only the value and the wave's own x and y; the sprite's x and y are set
		/// separately in Ground.
		/// </summary>
		public AttackWave(int inNoOfSprites, int inSpriteValue, Bitmap bitmap, int uniqueid, Bitmap explodeBitmap, SoundPlayer hitSound, SoundPlayer explodeSound, Rectangle boundingRectangle, int myx, int myy)
		{
			SpriteValue = inSpriteValue;
			x = myx;
			y = myy;

			ASprite = new AlienSprite(bitmap, explodeBitmap, uniqueid, hitSound, explodeSound, boundingRectangle);
		}

		/// <summary>
		/// The fields are assigned after Reset, so they hold whatever Reset does. CurrentAttackWave
		/// links the sprite back to this wave.
		/// </summary>
		public void ResetWave()
		{
			ASprite.Reset();
			ASprite.CurrentAttackWave = this;
			ASprite.Visible = true;
			ASprite.Counter = 0;
		}

		public bool WaveDestroyed()
		{
			if (ASprite.IsAlive)
			{
				return(false);
			}
			else
			{
				return(true);
			}
		}

		/// <summary>
		/// Example: a rect 800 wide and a sprite 40 wide give Xf = 760 / 100 = 7.6. The float cast
		/// keeps the fraction.
		/// </summary>
		public static void setStatics(Rectangle rect, ScriptedSprite sprite)
		{
			spriteWidth = sprite.SpriteRectangle.Width;
			spriteHeight = sprite.SpriteRectangle.Height;
			
			Xf = (float)(rect.Width - spriteWidth)/100;
			Yf = (float)(rect.Height - spriteHeight)/100;
		}
		
		/// <summary>
		/// Each if below is independent and the last matching assignment wins. Any spriteValue
		/// other than 3 starts as Tag 99 and keeps it unless one of the later tests overrides it.
		/// spriteValue 3 keeps the sprite's existing Tag.
		/// </summary>
		static public AttackWave Ground(int noOfSprites, int myX, int myY, int spriteValue, int spriteGap, int uniqueid, Bitmap bitmap, Bitmap explodeBitmap, SoundPlayer hitSound, SoundPlayer explodeSound, Rectangle boundingRectangle)
		{
			AttackWave attackWave = new AttackWave(noOfSprites, spriteValue, bitmap, uniqueid, explodeBitmap, hitSound, explodeSound, boundingRectangle, myX, myY);
			setStatics(boundingRectangle, attackWave.ASprite);

			attackWave.ASprite.uniqueid = uniqueid;
			attackWave.ASprite.left = true;
			attackWave.ASprite.position = 200;
			attackWave.ASprite.x = myX;
			attackWave.ASprite.y = myY;
			
			if (spriteValue != 3)
			{
				attackWave.ASprite.Tag = 99;
			}
			if (spriteValue == 13)
			{
				attackWave.ASprite.Tag = 13;
			}
			
			if (spriteValue == 5)
			{
				attackWave.ASprite.Tag = 5;
			}
			
			if (spriteValue == 14)
			{
				attackWave.ASprite.Tag = 14;
			}
			
			if (spriteValue == 26)
			{
				attackWave.ASprite.Tag = 26;
			}
			
			if (spriteValue == 2)
			{
				attackWave.ASprite.Tag = 2;
			}
			
			if (spriteValue == 1)
			{
				attackWave.ASprite.Tag = 1;
			}

			if (spriteValue == 21)
			{
				attackWave.ASprite.Tag = 21;
			}
			if (spriteValue == 22)
			{
				attackWave.ASprite.Tag = 22;
			}
			
			if (spriteValue == 23)
			{
				attackWave.ASprite.Tag = 23;
			}
			
			if (spriteValue == 7)
			{
				attackWave.ASprite.Tag = 7;
			}

			if (spriteValue == 27)
			{
				attackWave.ASprite.Tag = 27;
			}

			if (spriteValue == 24)
			{
				attackWave.ASprite.Tag = 24;
			}

			if (spriteValue == 25)
			{
				attackWave.ASprite.Tag = 25;
			}

			// This runs after the Tag = 26 assignment above, so spriteValue 26 ends with Tag 13.
			if (spriteValue == 26)
			{
				attackWave.ASprite.Tag = 13;
			}

			if (spriteValue == 27)
			{
				attackWave.ASprite.Tag = 27;
			}
			if (spriteValue == 28)
			{
				attackWave.ASprite.Tag2 = 1;
				attackWave.ASprite.Tag = 28;
			}
			if (spriteValue == 29)
			{
				attackWave.ASprite.Tag2 = 1;
				attackWave.ASprite.Tag = 29;
			}
			if (spriteValue == 30)
			{
				attackWave.ASprite.Tag2 = 1;
				attackWave.ASprite.Tag = 30;
			}
			if (spriteValue == 37)
			{
				attackWave.ASprite.Tag2 = 1;
				attackWave.ASprite.Tag = 37;
			}
			if (spriteValue == 38)
			{
				attackWave.ASprite.Tag2 = 1;
				attackWave.ASprite.Tag = 38;
			}
			if (spriteValue == 40)
			{
				attackWave.ASprite.Tag = 40;
			}
			if (spriteValue == 41)
			{
				attackWave.ASprite.Tag = 41;
			}
			if (spriteValue == 42)
			{
				attackWave.ASprite.Tag = 42;
			}
			if (spriteValue == 43)
			{
				attackWave.ASprite.Tag = 43;
			}
			if (spriteValue == 46)
			{
				attackWave.ASprite.Tag = 46;
			}

			// Tag 46 gives the same behaviour as spriteValue 46 in both collision checks; Tag2
			// keeps 47 on the sprite.
			if (spriteValue == 47)
			{
				attackWave.ASprite.Tag2 = 47;
				attackWave.ASprite.Tag = 46;
			}
			if (spriteValue == 48)
			{
				attackWave.ASprite.Tag = 48;
			}

			// Values 50, 51 and 52 share Tag 48, and 62 and 63 below share Tag 58, so each group
			// gets identical missile and ship handling.
			if (spriteValue == 50)
			{
				attackWave.ASprite.Tag = 48;
			}

			if (spriteValue == 51)
			{
				attackWave.ASprite.Tag = 48;
			}

			if (spriteValue == 52)
			{
				attackWave.ASprite.Tag = 48;
			}

			if (spriteValue == 53)
			{
				attackWave.ASprite.Tag = 53;
			}
			
			if (spriteValue == 54)
			{
				attackWave.ASprite.Tag = 54;
			}
			
			if (spriteValue == 55)
			{
				attackWave.ASprite.Tag = 55;
			}
			
			if (spriteValue == 56)
			{
				attackWave.ASprite.Tag = 56;
			}

			if (spriteValue == 57)
			{
				attackWave.ASprite.Tag = 57;
			}

			if ((spriteValue == 62) || (spriteValue == 63)) 
			{
				attackWave.ASprite.Tag = 58;
			}
			if (spriteValue == 16)
			{
				attackWave.ASprite.Tag = 16;
			}
			
			
			
			attackWave.ASprite.Visible = true;
			
			attackWave.ResetWave();

			return(attackWave);
		}
	}
}
