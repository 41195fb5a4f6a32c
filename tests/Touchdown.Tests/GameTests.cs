/*
 * These tests drive a real TouchdownForm through reflection. Each test builds and shows a fresh
 * form, calls its private handlers (timer tick, key down, key press, mouse move, focus) and reads
 * its private fields by name. Because of this, a renamed member breaks the tests only at run time.
 * Briefed runs an action while a 20 ms Windows Forms timer closes each briefing that appears and
 * records its heading, so an action that shows a briefing can finish without a user click. Tests
 * run one at a time across the assembly; several of them write files in the application folder and
 * read the machine's wave volume.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using StarLight;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Touchdown.Tests
{
	/// <summary>
	/// One test for each job of the game, through TouchdownForm as the program runs it:
	/// its timer tick, its menu, key, mouse and focus handlers.
	/// </summary>
	public class GameTests : IDisposable
	{
		/// <summary>
		/// xUnit builds a new class instance for each test, so every test gets its own form, and
		/// Dispose disposes it afterwards.
		/// </summary>
		private readonly TouchdownForm form = new TouchdownForm();

		public GameTests()
		{
			form.Show();
		}

		public void Dispose()
		{
			form.Dispose();
		}

		internal static object Get(object target, string name)
		{
			// Looks a field up by name on the object's runtime type, public or not. A wrong name
			// makes GetField return null, and the GetValue call then throws
			// NullReferenceException. RuleTests uses this helper too.
			return target.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).GetValue(target);
		}

		private object Call(string name, params object[] args)
		{
			// Invokes a TouchdownForm instance method by name; an exception thrown inside the
			// handler arrives wrapped in TargetInvocationException.
			return typeof(TouchdownForm).GetMethod(name, BindingFlags.NonPublic | BindingFlags.Public | BindingFlags.Instance).Invoke(form, args);
		}

		private BasePlayField PlayField { get { return (BasePlayField)Get(form, "playField"); } }
		private GameLevel Level { get { return (GameLevel)Get(form, "currentLevel"); } }
		/// <summary>
		/// The state is compared by its ToString name, such as "attract" or "playing", so the
		/// field's type does not have to be reachable from the tests.
		/// </summary>
		private string State { get { return Get(form, "state").ToString(); } }

		private void Tick(int times = 1)
		{
			// Each call is one game frame, the same work as one tick of the form's own timer.
			for (int i = 0; i < times; i++) Call("timer1_Tick", form, EventArgs.Empty);
		}

		private void Key(Keys key)
		{
			Call("StarLightForm_KeyDown", form, new KeyEventArgs(key));
		}

		private void Press(char key)
		{
			Call("StarLightForm_KeyPress", form, new KeyPressEventArgs(key));
		}

		private void Mouse(int x, int y)
		{
			Call("StarLightForm_MouseMove", form, new MouseEventArgs(MouseButtons.None, 0, x, y, 0));
		}

		private MenuItem Menu(string text)
		{
			// Searches the submenu of the second top-level item for an item with this text; Single
			// throws if no item, or more than one, has it.
			return form.Menu.MenuItems[1].MenuItems.Cast<MenuItem>().Single(m => m.Text == text);
		}

		/// <summary>Runs the action, closing each briefing it shows; returns the briefings' headings.</summary>
		private List<string> Briefed(Action action)
		{
			Briefing briefing = (Briefing)Get(form, "BriefingForm");
			List<string> headings = new List<string>();
			// This is the Windows Forms timer, so it ticks only while messages are pumped, for
			// example while a briefing is shown from inside the action.
			Timer closer = new Timer { Interval = 20 };
			closer.Tick += delegate
			{
				// A tick with no briefing on screen does nothing; a visible briefing has its first
				// list item, the heading, recorded before OK is clicked.
				if (!briefing.Visible) return;
				headings.Add((string)briefing.listBox1.Items[0]);
				briefing.button1.PerformClick();
			};
			closer.Start();
			action();
			// The timer is stopped before returning so it cannot close a briefing shown by a later
			// step of the test.
			closer.Stop();
			return headings;
		}

		private void NewGame()
		{
			// New Game is the first top-level item; starting from level 0, it must show exactly
			// one briefing, headed "Level 1".
			Assert.Equal(new[] { "Level 1" }, Briefed(() => form.Menu.MenuItems[0].PerformClick()));
		}

		[DllImport("coredll.dll")]
		private static extern int waveOutGetVolume(IntPtr hwo, out uint volume);

		private static uint Volume()
		{
			uint volume;
			// The null handle reads the volume of the wave output as a whole, the same call Sound
			// makes to save the volume before muting.
			waveOutGetVolume(IntPtr.Zero, out volume);
			return volume;
		}

		[Fact]
		public void StartsInAttractModeWithTheIntroScene()
		{
			Assert.Equal(new[] { "New Game", "Menu" }, form.Menu.MenuItems.Cast<MenuItem>().Select(m => m.Text));
			Assert.Equal("attract", State);
			Assert.IsType<ImagePlayField>(PlayField);
			// The intro scene is set up when the form is built: 40 sprites in the radar list and
			// the first track's path under the application base directory.
			Assert.Equal(40, PlayField.RadarSpriteLists.Count);
			Assert.Equal(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/') + "\\1.mp3", ((TouchdownForm.mySoundPlayer)Get(form, "music1")).SoundLocation);
			Assert.True(((Timer)Get(form, "timer1")).Enabled);
			// The intro sprites are loaded on the first tick, not in the constructor.
			Tick();
			Assert.True(form.introloaded);
			Assert.Equal(22, PlayField.GameSpriteLists.Count);
		}

		[Fact]
		public void NewGameBriefsThenBuildsTheLevel()
		{
			NewGame();
			Assert.Equal("playing", State);
			// Level index 0 has 92 waves, and each wave's sprite is put in the playfield's game
			// list.
			Assert.Equal(92, Level.Waves.Count);
			Assert.Equal(92, PlayField.GameSpriteLists.Count);
			// Level 0 has three launchers (SpriteValue 30) and no other rocket layout.
			Assert.Equal(3, PlayField.Rockets.Count);
		}

		[Fact]
		public void FlyingScrollsTheWorldAndBurnsFuel()
		{
			NewGame();
			AlienSprite first = Level.Waves.Cast<AttackWave>().First().ASprite;
			// The first wave's x is kept so the test can check that scrolling moves it by the
			// ship's world x in the opposite direction.
			int x = first.x;
			Key(Keys.Right);
			Tick(10);
			Assert.True(form.ship.xposition > 0);
			Assert.Equal(x - form.ship.xposition, first.x);
			Assert.Equal(596, form.ship.fuel);
			// Mouse moves below the top strip steer the ship: x 600 turns it to face right and x
			// 100 to face left.
			Mouse(600, 320);
			Assert.Equal(ShipSpriteStates.visibleright, form.ship.State);
			Mouse(100, 320);
			Assert.Equal(ShipSpriteStates.visibleleft, form.ship.State);
		}

		[Fact]
		public void EnterFiresTheCurrentWeaponAndOnlyAFlyingMissileScores()
		{
			NewGame();
			Tick(20);
			Assert.StartsWith("Scr: 0 ", form.Text);
			Assert.All(Level.Waves.Cast<AttackWave>(), w => Assert.Equal(AlienSpriteStates.visible, w.ASprite.State));
			// Sink until the first factory (tag 16, two hits to kill) is level with the ship, then fire right at it twice.
			AlienSprite factory = Level.Waves.Cast<AttackWave>().First(w => w.ASprite.Tag == 16).ASprite;
			for (int i = 0; i < 3; i++) { Key(Keys.Down); Tick(5); }
			Key(Keys.Right);
			// Enter arrives as a key press of '\r', and weapon 1 fires the missile in the
			// direction the ship faces.
			Press('\r');
			Assert.Equal(MissileSpriteStates.flyingright, PlayField.missile.State);
			Assert.Equal(1, PlayField.missile.rocket2weapon);
			// The first shot is spent within three ticks, so a second one can be fired; after it
			// the factory is gone and the title's score reads 16.
			Tick(3);
			Assert.Equal(MissileSpriteStates.loaded, PlayField.missile.State);
			Press('\r');
			Tick(2);
			Assert.Equal(AlienSpriteStates.invisible, factory.State);
			Assert.StartsWith("Scr: 16 ", form.Text);
		}

		[Fact]
		public void TopStripSwitchesWeaponsOnceCountedToFive()
		{
			NewGame();
			// A touch in the top strip is refused until weaponchange, raised once per frame, has
			// reached five since the game started or since the last switch.
			Mouse(200, 30);
			Assert.Equal(1, PlayField.rocket2weapon);
			Tick(5);
			Mouse(200, 30);
			// After five frames x 200 selects weapon 3, and a touch at x 400 right away is
			// refused, because the count starts again after a switch.
			Assert.Equal(3, PlayField.rocket2weapon);
			Mouse(400, 30);
			Assert.Equal(3, PlayField.rocket2weapon);
			Tick(5);
			Mouse(400, 30);
			Assert.Equal(4, PlayField.rocket2weapon);
			// Weapon 4 fires a mine; UpdateGame sets minemoving once the missile has left the
			// loaded state.
			Press('\r');
			Tick();
			Assert.True(PlayField.minemoving);
		}

		[Fact]
		public void EmptyTankReturnsToAttract()
		{
			Tick();
			NewGame();
			// Three units of fuel are less than ten ticks burn, so the game ends inside the loop.
			form.ship.fuel = 3;
			Tick(10);
			Assert.Equal("attract", State);
			// Attract shows the intro scene again in place of the played level.
			Tick();
			Assert.Equal(22, PlayField.GameSpriteLists.Count);
		}

		[Fact]
		public void KeyNMovesToTheNextLevel()
		{
			NewGame();
			// N only asks for the next level; the switch and its briefing happen on the following
			// tick, not in the key handler.
			Press('N');
			Assert.Equal(new[] { "Level 2" }, Briefed(() => Tick()));
			Assert.Equal(1, form.huidiglevel);
			// huidiglevel is zero-based: 1 is the second level, which has 191 waves.
			Assert.Equal(191, Level.Waves.Count);
			// Each level's music stops the track before it: music2 plays 6.mp3, then music3 7.mp3.
			File.WriteAllText(Path.Combine(form.ApplicationFolder, "6.mp3"), "");
			File.WriteAllText(Path.Combine(form.ApplicationFolder, "7.mp3"), "");
			Press('N');
			Briefed(() => Tick());
			Press('N');
			Assert.Equal(new[] { "Level 4" }, Briefed(() => Tick()));
			// A stopped player holds a zero sound handle, and the one now playing holds a nonzero
			// handle.
			Assert.Equal(IntPtr.Zero, Get(Get(form, "music2"), "mySound"));
			Assert.NotEqual(IntPtr.Zero, Get(Get(form, "music3"), "mySound"));
		}

		[Fact]
		public void LetterKeys()
		{
			NewGame();
			// Letter keys act at once in the key-press handler, unlike N: F sets the fuel to 700,
			// U and Q change music2's track, and A turns edit mode on.
			Press('F');
			Assert.Equal(700, form.ship.fuel);
			Press('U');
			Assert.EndsWith("\\7.mp3", ((TouchdownForm.mySoundPlayer)Get(form, "music2")).SoundLocation);
			Press('Q');
			Assert.EndsWith("\\1.mp3", ((TouchdownForm.mySoundPlayer)Get(form, "music2")).SoundLocation);
			Press('A');
			Assert.True(form.editmode);
		}

		[Fact]
		public void SavedProgressStartsTheNextGame()
		{
			// Loading with no saved progress, or with no number saved, keeps the level.
			string saved = Path.Combine(form.ApplicationFolder, "level.txt");
			// Deleting first makes the first load run with no file at all; the second load reads a
			// file with no number in it.
			File.Delete(saved);
			Menu("Load progress").PerformClick();
			File.WriteAllText(saved, "x");
			Menu("Load progress").PerformClick();
			Assert.Equal(0, form.huidiglevel);
			form.huidiglevel = 2;
			// Saving writes the level number as plain text and nothing more.
			Menu("Save progress").PerformClick();
			Assert.Equal("2", File.ReadAllText(saved));
			form.huidiglevel = 0;
			Menu("Load progress").PerformClick();
			Assert.Equal(2, form.huidiglevel);
			// The loaded level is the one New Game starts: index 2 is briefed as "Level 3" and has
			// 108 waves.
			Assert.Equal(new[] { "Level 3" }, Briefed(() => form.Menu.MenuItems[0].PerformClick()));
			Assert.Equal(108, Level.Waves.Count);
		}

		[Fact]
		public void MenuItems()
		{
			// Touch cursor and About each set a playfield flag that drawOverlays reads on every
			// frame.
			Menu("Touch cursor").PerformClick();
			Assert.True(PlayField.showcursor);
			Menu("About").PerformClick();
			Assert.True(PlayField.frmabout);
			// Xvfb has no window manager to maximize the window; the item must not fail.
			Menu("Fullscreen").PerformClick();
			// Goto level 1 puts a raised level back to the first one and starts it, showing its
			// briefing.
			form.huidiglevel = 2;
			Assert.Equal(new[] { "Level 1" }, Briefed(() => Menu("Goto level 1").PerformClick()));
			Assert.Equal(92, Level.Waves.Count);
			// Main menu must reuse the alien bitmaps already loaded, not add more, and it clears
			// introloaded so the next tick builds the intro again.
			int bitmaps = ((ArrayList)Get(form, "alienBitmaps")).Count;
			Menu("Main menu").PerformClick();
			Assert.Equal(bitmaps, ((ArrayList)Get(form, "alienBitmaps")).Count);
			Assert.Equal("attract", State);
			Assert.False(form.introloaded);
		}

		[Fact]
		public void LosingFocusPausesAndMutes()
		{
			// The volume before the pause, which regaining focus must restore exactly.
			uint volume = Volume();
			Call("StarLightForm_LostFocus", form, EventArgs.Empty);
			Assert.False(((Timer)Get(form, "timer1")).Enabled);
			Assert.Equal(0u, Volume());
			Call("StarLightForm_GotFocus", form, EventArgs.Empty);
			Assert.True(((Timer)Get(form, "timer1")).Enabled);
			Assert.Equal(volume, Volume());
		}

		[Fact]
		public void TitleShowsTheScoreWhilePlaying()
		{
			NewGame();
			Tick();
			Assert.StartsWith("Scr: ", form.Text);
			Assert.Contains(" Shld: 1 Hit: ", form.Text);
		}

		[Fact]
		public void ChangeModeReturnsTheResultName()
		{
			// The result comes back as the name of a CDSRet member; here it is the success code.
			Assert.Equal("DISP_CHANGE_SUCCESSFUL", new ScreenOrientation.ScreenMode().ChangeMode(270));
		}
	}
}
