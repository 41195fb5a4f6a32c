/*
 * These tests check the game's sprite and level classes directly. Only the playfield test builds a
 * form. Sprites are drawn from synthetic sheets made by Sheet, waves come from AttackWave.Ground,
 * and every hit is tried with a missile forced into the flying-right state. The expected numbers
 * are the codes each rule returns, such as the score of a hit, or the state and position a sprite
 * is left in. The device-mode test checks the raw bytes that SelfMarshalledStruct writes
 * little-endian at each field's offset.
 */
using System.Collections;
using System.Drawing;
using System.Linq;
using System.Media;
using ScreenOrientation;
using Sensors;
using StarLight;
using Xunit;

namespace Touchdown.Tests
{
	/// <summary>
	/// The rules the game's jobs rest on: the frame scan, the hit and collision codes, the order
	/// of the waves, the sprites' moves, the playfield's screen placement and the device mode.
	/// </summary>
	public class RuleTests
	{
		/// <summary>
		/// A 640 by 640 area passed to every sprite as its bounds.
		/// </summary>
		private static readonly Rectangle screen = new Rectangle(0, 0, 640, 640);
		/// <summary>
		/// An embedded WAV from the game assembly, passed wherever a constructor needs a sound
		/// player.
		/// </summary>
		private static readonly SoundPlayer silence = new SoundPlayer(typeof(TouchdownForm).Assembly.GetManifestResourceStream("Touchdown.sounds.shot.wav"));

		/// <summary>
		/// A sprite sheet of cols x rows frames of w x h: row 0 and column 0 are the separator
		/// colour, with another colour where a frame ends.
		/// </summary>
		private static Bitmap Sheet(int w, int h, int cols, int rows)
		{
			// One extra pixel in each direction holds the separator row and column; for 10 x 8
			// frames, 3 by 2, the sheet is 3*10+1 = 31 wide and 2*8+1 = 17 high.
			Bitmap sheet = new Bitmap(cols * w + 1, rows * h + 1);
			using (Graphics g = Graphics.FromImage(sheet)) g.Clear(Color.Green);
			// Marks each frame end along row 0 in white, at x 10, 20 and 30 for width 10; the rest
			// of the row is magenta, and x 0 is left out so the corner keeps the separator colour.
			for (int x = 0; x < sheet.Width; x++) sheet.SetPixel(x, 0, x % w == 0 && x > 0 ? Color.White : Color.Magenta);
			for (int y = 0; y < sheet.Height; y++) sheet.SetPixel(0, y, y % h == 0 && y > 0 ? Color.White : Color.Magenta);
			return sheet;
		}

		private static AttackWave Wave(int spriteValue, int uniqueid = 0)
		{
			// One wave at x 0, y 0 with the given SpriteValue and uniqueid, built from a one-frame
			// sheet and a two-frame sheet.
			return AttackWave.Ground(1, 0, 0, spriteValue, 6, uniqueid, Sheet(32, 32, 1, 1), Sheet(32, 32, 2, 1), silence, silence, screen);
		}

		private static MissileSprite Missile()
		{
			Bitmap b = Sheet(10, 10, 1, 1);
			// Every missile picture is the same one-frame sheet; only positions and states are
			// tested.
			return new MissileSprite(b, b, b, b, b, b, b, b, silence, screen);
		}

		private static ShipSprite Ship()
		{
			Bitmap b = Sheet(32, 32, 1, 1);
			return new ShipSprite(b, b, b, b, silence, silence, screen);
		}

		private static int Hit(AttackWave wave, MissileSprite missile, ArrayList rockets = null, int door = 0, int water = 0)
		{
			// CheckForHitScore scores only a flying missile, so each hit starts from flying right.
			missile.State = MissileSpriteStates.flyingright;
			// The fourth argument is always 0 here; the door and water counts go in as the third
			// and fifth arguments.
			return wave.CheckForHitScore(missile, rockets ?? new ArrayList(), door, 0, water);
		}

		[Fact]
		public void FrameScanFindsTheGridAndFramesWrap()
		{
			AnimatedBitmap bitmap = new AnimatedBitmap(Sheet(10, 8, 3, 2));
			// The scan reads the white marks: frames 10 wide and 8 high, 3 per row, 2 rows.
			Assert.Equal(new[] { 10, 8, 3, 2 }, new[] { bitmap.FrameWidth, bitmap.FrameHeight, bitmap.FrameCount, bitmap.RowCount });
			bitmap.FrameNo = 3;
			// Frame numbers wrap modulo the count in both directions: 3 of 3 becomes 0, -1 becomes
			// 2, and row 5 of 2 rows becomes 1.
			Assert.Equal(0, bitmap.FrameNo);
			bitmap.FrameNo = -1;
			Assert.Equal(2, bitmap.FrameNo);
			bitmap.RowNo = 5;
			Assert.Equal(1, bitmap.RowNo);
		}

		[Fact]
		public void HitCodes()
		{
			MissileSprite missile = Missile();
			// SpriteValue 21 scores 33, and the missile, its shot spent, is loaded again.
			Assert.Equal(33, Hit(Wave(21), missile));
			Assert.Equal(MissileSpriteStates.loaded, missile.State);

			AttackWave door = Wave(27);
			// A door switch holds at door count 1 and explodes at 2, and each of the two hits
			// scores 1.
			Assert.Equal(1, Hit(door, missile, door: 1));
			Assert.Equal(AlienSpriteStates.visible, door.ASprite.State);
			Assert.Equal(1, Hit(door, missile, door: 2));
			Assert.Equal(AlienSpriteStates.exploding, door.ASprite.State);

			// The boss (loadRockets gives it a hit limit of 120) falls to five hits of 20 once the
			// water is unlocked; a hit sprite is visible again once drawn.
			AttackWave boss = Wave(56);
			boss.ASprite.HitLimit = 120;
			Assert.Equal(1, Hit(boss, missile, water: 3));
			Assert.Equal(new[] { 1, 1, 1, 1, 98 }, Enumerable.Range(0, 5).Select(i => { boss.ASprite.Visible = true; return Hit(boss, missile, water: 4); }).ToArray());

			// A kill scores the SpriteValue and takes the units launched from that sprite with it.
			AttackWave launcher = Wave(30, 7);
			Bitmap b = Sheet(10, 10, 1, 1);
			ArrayList rockets = new ArrayList { new unitSprite(b, b, 3, 7, 0, 0, 0, -100, screen), new unitSprite(b, b, 3, 8, 0, 0, 0, -100, screen) };
			// The first hit scores nothing and leaves the launcher hidden until it is drawn, so
			// Visible is set again before the killing hit.
			Assert.Equal(0, Hit(launcher, missile, rockets));
			launcher.ASprite.Visible = true;
			Assert.Equal(30, Hit(launcher, missile, rockets));
			// Only the rocket carrying the launcher's uniqueid, 7, is destroyed; the one with 8
			// stays visible.
			Assert.True(((unitSprite)rockets[0]).destroyed);
			Assert.False(((unitSprite)rockets[0]).Visible);
			Assert.True(((unitSprite)rockets[1]).Visible);

			// Tag 46 lets the missile fly on.
			Assert.Equal(0, Hit(Wave(46), missile));
			// Nothing scores, and the missile is still flying after passing the wind sprite.
			Assert.Equal(MissileSpriteStates.flyingright, missile.State);
		}

		[Fact]
		public void CollisionCodes()
		{
			ShipSprite ship = Ship();
			AttackWave ground = Wave(59);
			// A collision is found from overlapping rectangles, so each sprite is moved onto the
			// ship's place first.
			ground.ASprite.SpriteRectangle.Location = ship.SpriteRectangle.Location;
			Assert.True(ground.CheckForShipCollide(ship));
			Assert.Equal(65, ship.shield);
			ship.shield = 10;
			ground.CheckForShipCollide(ship);
			Assert.Equal(new[] { 10, 10 }, new[] { ship.shield, ship.damage });

			AttackWave pickup = Wave(5);
			pickup.ASprite.SpriteRectangle.Location = ship.SpriteRectangle.Location;
			Assert.True(pickup.CheckForShipCollide(ship));
			Assert.Equal(new[] { 900, 0, 40 }, new[] { ship.fuel, ship.damage, ship.shield });
			Assert.False(pickup.ASprite.Visible);

			AttackWave portal = Wave(40);
			portal.ASprite.SpriteRectangle.Location = ship.SpriteRectangle.Location;
			Assert.True(portal.CheckForShipCollide(ship));
			Assert.True(ship.levelup);

			AttackWave wind = Wave(46);
			wind.ASprite.SpriteRectangle.Location = ship.SpriteRectangle.Location;
			// Wind reports no collision, yet it still pushes the ship: its x step becomes 12.
			Assert.False(wind.CheckForShipCollide(ship));
			Assert.Equal(12, ship.XUpdateValue);
		}

		[Fact]
		public void TheFirstWaveHitWins()
		{
			GameLevel level = new GameLevel();
			level.Waves.Add(Wave(21));
			level.Waves.Add(Wave(54));
			// Waves are checked in list order and the first hit ends the check, so the second wave
			// is left untouched; with the order reversed, 54 scores 34 instead.
			Assert.Equal(33, level.CheckForHitScore(Missile(), new ArrayList(), 0, 0, 0));
			Assert.Equal(AlienSpriteStates.visible, ((AttackWave)level.Waves[1]).ASprite.State);
			level.Waves.Reverse();
			Assert.Equal(34, level.CheckForHitScore(Missile(), new ArrayList(), 0, 0, 0));
		}

		[Fact]
		public void MissilesFlyByWeaponAndComeBackLoaded()
		{
			// The factory's sensor returns X -4, Y 2, the vector MissileSprite treats as level
			// flight.
			GVector still = GSensorFactory.CreateGSensor().GetGVector();
			MissileSprite missile = Missile();
			missile.Fire(780, 100, ShipSpriteStates.visibleright, silence, silence, 1);
			// Weapon 1 keeps the given x and starts 30 below the given y.
			Assert.Equal(new Point(780, 130), missile.SpriteRectangle.Location);
			// A Fire while the missile is already flying is ignored: the state and direction from
			// weapon 1 stay.
			missile.Fire(0, 0, ShipSpriteStates.visibleleft, silence, silence, 2);
			Assert.Equal(MissileSpriteStates.flyingright, missile.State);
			missile.Update(0, 0, still);
			// Each update moves the missile 15 to the right, and once it is past the screen it
			// comes back loaded.
			Assert.Equal(795, missile.SpriteRectangle.X);
			missile.Update(0, 0, still);
			Assert.Equal(MissileSpriteStates.loaded, missile.State);

			missile.Fire(100, 100, ShipSpriteStates.visibleleft, silence, silence, 3);
			missile.Update(0, 0, still);
			Assert.Equal(new Point(70, 145), missile.SpriteRectangle.Location);

			// Weapon 4 steers by the G-sensor: held still it flies 6 to the right at one height.
			missile.State = MissileSpriteStates.loaded;
			missile.Fire(100, 100, ShipSpriteStates.visibleleft, silence, silence, 4);
			missile.Update(0, 0, still);
			Assert.Equal(new Point(106, 130), missile.SpriteRectangle.Location);
			// Tilted to steer it left, it comes back loaded once it has left the screen.
			for (int i = 0; i < 70; i++) missile.Update(0, 0, new GVector { X = -4, Y = -2 });
			Assert.Equal(MissileSpriteStates.loaded, missile.State);
		}

		[Fact]
		public void SpritesPatrolAndUnitsRelaunch()
		{
			GVector still = GSensorFactory.CreateGSensor().GetGVector();
			AlienSprite patrol = Wave(13).ASprite;
			// Each update moves the sprite 2 along its patrol and subtracts the scroll: 0 + 2 - 5
			// gives x -3. At 200 it turns, so the next update gives -3 - 2 = -5.
			patrol.position = 198;
			patrol.left = false;
			patrol.Update(5, 0, still);
			Assert.Equal(new[] { 200, -3 }, new[] { patrol.position, patrol.x });
			patrol.Update(0, 0, still);
			Assert.Equal(new[] { 198, -5 }, new[] { patrol.position, patrol.x });

			Bitmap b = Sheet(10, 10, 1, 1);
			// A type-2 unit launched at 500, 300 homes in on the ship in steps of 10 in x and 5 in
			// y. After 29 updates it is back at its start with playsound set, the relaunch that
			// armUnits turns into a fire sound.
			unitSprite homing = new unitSprite(b, b, 2, 1, 500, 300, 0, 0, screen);
			homing.Updaten(100, 0, 200, 200);
			Assert.Equal(new[] { 490, 295 }, new[] { homing.deltax, homing.deltay });
			for (int i = 0; i < 28; i++) homing.Updaten(100, 0, 200, 200);
			Assert.Equal(new[] { 500, 300 }, new[] { homing.deltax, homing.deltay });
			Assert.True(homing.playsound);
		}

		[Fact]
		public void PlayFieldPlacesRocketsAndArmsUnitsOnScreen()
		{
			using (TouchdownForm form = new TouchdownForm())
			{
				BasePlayField playField = (BasePlayField)GameTests.Get(form, "playField");
				// Level00 gets 80 identical one-frame sheets as its alien bitmaps.
				GameLevel level = GameLevel.Level00(new ArrayList(Enumerable.Range(0, 80).Select(i => Sheet(32, 32, 1, 1)).ToArray()), Sheet(32, 32, 2, 1), silence, silence, screen);
				AlienSprite humvee = level.Waves.Cast<AttackWave>().Select(w => w.ASprite).Single(s => s.Tag == 42);
				playField.GameSpriteLists.Clear();
				// Only the humvee stays in the game list, so armUnits has nothing else to arm.
				playField.GameSpriteLists.Add(humvee);
				humvee.x = 300;
				humvee.y = 400;
				Bitmap b = Sheet(10, 10, 1, 1);
				unitSprite rocket = new unitSprite(b, b, 1, 5, 1000, 500, 1000, 500, screen);
				playField.Rockets.Add(rocket);
				using (Graphics g = Graphics.FromImage(new Bitmap(640, 640)))
					playField.UpdateGame(g, 0, 0, 0, 0, 100, 50, 600, 75, 0, 200, 200, new GVector());
				// A rocket at world 1000, 500 is drawn at 1000 - 100 = 900 and 500 - 50 + 18 =
				// 468.
				Assert.Equal(new Point(900, 468), rocket.SpriteRectangle.Location);
				unitSprite humveeRocket = (unitSprite)playField.HumveeRockets.Cast<object>().Single();
				// The humvee stands at 300, 400 on screen, so its rocket starts at 300 + 100 = 400
				// and 400 + 50 - 18 = 432, with tag 2.
				Assert.Equal(new[] { 2, humvee.uniqueid, 400, 432 }, new[] { humveeRocket.Tag, humveeRocket.uniqueid, humveeRocket.startx, humveeRocket.starty });
			}
		}

		[Fact]
		public void DeviceModeFieldsSitAtTheirOffsets()
		{
			devicemodeW mode = new devicemodeW();
			// The structure is 192 bytes, and the field at offset 68 holds that size
			// little-endian: 192, then 0.
			Assert.Equal(192, mode.Data.Length);
			Assert.Equal(new byte[] { 192, 0 }, mode.Data.Skip(68).Take(2));
			// Setters write straight into Data, so each field's raw bytes can be read at its
			// offset.
			mode.dmFields = DM_Fields.DM_DISPLAYORIENTATION;
			mode.dmDisplayOrientation = DMD.DMDO_270;
			mode.dmOrientation = (DM_Orient)(-2);
			Assert.Equal(new byte[] { 0, 0, 0x80, 0 }, mode.Data.Skip(72).Take(4));
			Assert.Equal(new byte[] { 4, 0, 0, 0 }, mode.Data.Skip(188).Take(4));
			// A negative orientation goes through the unsigned 16-bit setter and reads back as -2.
			Assert.Equal((DM_Orient)(-2), mode.dmOrientation);
			mode.dmSpecVersion = 0x1234;
			mode.dmDeviceName = new string('x', 40);
			// The 64-byte name field holds 32 UTF-16 characters, so a 40-character name is cut to
			// 32; a shorter name reads back up to its zero padding.
			Assert.Equal(new string('x', 32), mode.dmDeviceName);
			mode.dmDeviceName = "DISPLAY";
			Assert.Equal("DISPLAY", mode.dmDeviceName);
			// Writing the name left dmSpecVersion, which was set before it, unchanged, so the name
			// field stops short of it.
			Assert.Equal(0x1234, mode.dmSpecVersion);
		}
	}
}
