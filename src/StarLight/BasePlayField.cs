using System;
using System.Collections;
using System.Drawing;
using Sensors;

namespace StarLight
{
	/// <summary>
	/// The playing area: its sprite lists, the HUD sprites and the drawing of one whole frame.
	/// Clear paints the background.
	/// </summary>
	public abstract class BasePlayField
	{
		public ArrayList RadarSpriteLists = new ArrayList();
		public ArrayList GameSpriteLists = new ArrayList();
		public ArrayList PlayerLists = new ArrayList();
		public ArrayList Rockets = new ArrayList();
		public ArrayList HumveeRockets = new ArrayList();

		public MissileSprite missile;
		public unitSprite Rocket1sprite;
		public Bitmap HumveeBitmap;
		public Bitmap RobotBitmap;

		public GuiItemSprite energysprite;
		public GuiItemSprite energyredsprite;
		public GuiItemSprite energybluesprite;
		public GuiItemSprite menubackgroundsprite;
		public GuiItemSprite pointersprite;
		public GuiItemSprite aboutsprite;
		public GuiItemSprite rocketiconsprite;
		public GuiItemSprite rocket2iconsprite;
		public GuiItemSprite rocket3iconsprite;
		public GuiItemSprite rocket4iconsprite;
		public GuiItemSprite ballsprite;

		public bool fireSoundPlay;
		public bool fire3SoundPlay;
		public bool frmabout;
		public bool showcursor;
		public bool minemoving;
		public bool resize;
		public int rocket2weapon = 1;
		public int weaponchange;

		public abstract void Clear(Graphics g);

		public virtual void Changebackground(Bitmap background)
		{
		}

		/// <summary>
		/// Draws one playing frame. xspeed and yspeed scroll the world; xposition and yposition are
		/// the ship's world position, shipx and shipy its place on screen.
		/// </summary>
		public void UpdateGame(Graphics g, int xspeed, int yspeed, int xupdate, int yupdate, int xposition, int yposition, int fuel, int shield, int damage, int shipx, int shipy, GVector gvector)
		{
			Clear(g);
			updateStars(g, xspeed, yspeed, gvector);

			// Humvees and robots (Tag 42 and 43) drive toward the ship's place on screen.
			foreach (ScriptedSprite sprite in GameSpriteLists)
			{
				if (sprite.Tag == 42 || sprite.Tag == 43) sprite.position = shipx;
				sprite.Update(xspeed, yspeed, gvector);
				sprite.Draw(g);
			}

			foreach (unitSprite rocket in Rockets)
				updateRocket(g, rocket, xposition, yposition, shipx, shipy);
			foreach (unitSprite rocket in HumveeRockets)
				updateRocket(g, rocket, xposition, yposition, shipx, shipy);

			armUnits(xposition, yposition);

			foreach (BaseSprite sprite in PlayerLists)
			{
				sprite.Update(xspeed, yspeed, gvector);
				sprite.Draw(g);
			}
			minemoving = missile.rocket2weapon == 4 && missile.State != MissileSpriteStates.loaded;

			menubackgroundsprite.Draw(g);
			drawBar(g, energysprite, fuel / 20);
			drawBar(g, energyredsprite, damage / 2);
			drawBar(g, energybluesprite, shield / 2);
			ballsprite.Draw(g);
			// Each slot shows the weapon that a touch there selects.
			((rocket2weapon == 2 || rocket2weapon == 3) ? rocketiconsprite : rocket3iconsprite).Draw(g);
			((rocket2weapon == 1 || rocket2weapon == 4) ? rocket2iconsprite : rocket4iconsprite).Draw(g);
			drawOverlays(g);
			if (weaponchange < 5) weaponchange++;
		}

		/// <summary>
		/// Draws one attract frame: the intro scene stands still, only its sprites' own moves run.
		/// </summary>
		public void Updateintro(Graphics g, int xspeed, int yspeed, int xupdate, int yupdate, int xposition, int yposition, int fuel, int shield, int damage, int shipx, int shipy, GVector gvector)
		{
			Clear(g);
			updateStars(g, 0, 0, gvector);
			foreach (ScriptedSprite sprite in GameSpriteLists)
			{
				sprite.Update(0, 0, gvector);
				sprite.Draw(g);
			}
			Rocket1sprite.Updaten(xposition, yposition, shipx, shipy);
			Rocket1sprite.SpriteRectangle.X = Rocket1sprite.deltax;
			Rocket1sprite.SpriteRectangle.Y = Rocket1sprite.deltay;
			Rocket1sprite.Draw(g);
			menubackgroundsprite.Draw(g);
			drawOverlays(g);
		}

		private void updateStars(Graphics g, int xspeed, int yspeed, GVector gvector)
		{
			foreach (BaseSprite star in RadarSpriteLists)
			{
				star.Update(xspeed, yspeed, gvector);
				star.Draw(g);
			}
		}

		/// <summary>
		/// Rockets live in world coordinates; on screen they are offset like the wave sprites,
		/// whose y starts 18 below the ship's (ShipSprite.Reset sets yposition to 18).
		/// </summary>
		private void updateRocket(Graphics g, unitSprite rocket, int xposition, int yposition, int shipx, int shipy)
		{
			rocket.Updaten(xposition, yposition, shipx, shipy);
			rocket.SpriteRectangle.X = rocket.deltax - xposition;
			rocket.SpriteRectangle.Y = rocket.deltay - yposition + 18;
			rocket.Draw(g);
		}

		/// <summary>
		/// A visible humvee or robot on screen gets one homing rocket, from where it stands. A
		/// rocket whose unit has left the field goes with it; a (re)launch asks for its sound.
		/// </summary>
		private void armUnits(int xposition, int yposition)
		{
			ArrayList armed = new ArrayList();
			foreach (ScriptedSprite sprite in GameSpriteLists)
			{
				AlienSprite unit = sprite as AlienSprite;
				if (unit == null || (unit.Tag != 42 && unit.Tag != 43)) continue;
				armed.Add(unit.uniqueid);
				if (!unit.Visible || !unit.SpriteRectangle.IntersectsWith(unit.BoundingRectangle) || hasRocket(unit.uniqueid)) continue;
				Bitmap bitmap = unit.Tag == 42 ? HumveeBitmap : RobotBitmap;
				int x = unit.SpriteRectangle.X + xposition;
				int y = unit.SpriteRectangle.Y + yposition - 18;
				unitSprite rocket = new unitSprite(bitmap, bitmap, 2, unit.uniqueid, x, y, x, y, unit.BoundingRectangle);
				rocket.Tag2 = unit.Tag;
				HumveeRockets.Add(rocket);
			}
			for (int i = HumveeRockets.Count - 1; i >= 0; i--)
			{
				unitSprite rocket = (unitSprite)HumveeRockets[i];
				if (!armed.Contains(rocket.uniqueid)) { HumveeRockets.RemoveAt(i); continue; }
				if (!rocket.playsound) continue;
				if (rocket.Tag2 == 42) fireSoundPlay = true; else fire3SoundPlay = true;
				rocket.playsound = false;
			}
		}

		private bool hasRocket(int uniqueid)
		{
			foreach (unitSprite rocket in HumveeRockets)
				if (rocket.uniqueid == uniqueid) return true;
			return false;
		}

		private static void drawBar(Graphics g, GuiItemSprite bar, int length)
		{
			bar.SpriteRectangle.Height = Math.Max(length, 0);
			bar.Draw(g);
		}

		private void drawOverlays(Graphics g)
		{
			if (frmabout) aboutsprite.Draw(g);
			if (showcursor) pointersprite.Draw(g);
			// The whole frame has been drawn again.
			resize = false;
		}
	}
}
