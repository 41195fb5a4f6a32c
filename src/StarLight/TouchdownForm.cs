/*
 * Runs a ship game in one Windows Forms window. A one-millisecond timer calls updateGame; in the
 * playing state it moves the ship, checks missile and ship hits against the current GameLevel,
 * draws everything into backBuffer and invalidates, and Paint only copies backBuffer to the
 * screen. In the attract state the same tick draws an intro level built from GameLevel 99. init
 * loads sounds, bitmaps, music and sprites and must run before any tick, while newGame and levelUp
 * swap levels by calling removeLevel, initGameLevels, loadRockets and activateLevel in that order.
 * Keys, mouse moves and menu items all write the shared speed, state and level fields.
 */
using System;
using System.Drawing;
using System.Collections;
using System.Windows.Forms;
using System.Media;
using Sensors;
using System.Threading;
using System.Reflection;
using System.Runtime.InteropServices;
using Touchdown;

namespace StarLight
{
	public class TouchdownForm : System.Windows.Forms.Form
	{
		// Form
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem leftKeyMenuItem;
		private System.Windows.Forms.MenuItem rightMenuItem;
		private System.Windows.Forms.MenuItem exitMenuItem;

		// Bitmaps
		private Bitmap backBuffer;

		// Objects
		private BasePlayField playField;
	    public bool introloaded;
		/// <summary>
		/// Read once per tick in both states; the resulting GVector is handed to the play field's
		/// update call.
		/// </summary>
		private Sensors.IGSensor mySensor = GSensorFactory.CreateGSensor();

		// Collections
		private ArrayList BackgroundStarSprites = new ArrayList();
		private ArrayList PlayerSprites = new ArrayList();
		private ArrayList alienBitmaps = new ArrayList();
		/// <summary>
		/// Rebuilt by initGameLevels to hold one level for 99 or 0 to 2, which callers then read as
		/// gameLevels[0].
		/// </summary>
		private ArrayList gameLevels = new ArrayList();

		// Sound Objects
		private SoundPlayer hitSound = new SoundPlayer();
		/// <summary>
		/// Played by the steering code only when soundlife is 0.
		/// </summary>
		private SoundPlayer myHeliPlayer = new SoundPlayer();
		private SoundPlayer hatchSound = new SoundPlayer();
		private SoundPlayer explodeSound = new SoundPlayer();
		private SoundPlayer fireSound = new SoundPlayer();
		private SoundPlayer fire2Sound = new SoundPlayer();
		private SoundPlayer firegasSound = new SoundPlayer();
		private SoundPlayer fire3Sound = new SoundPlayer();
		/// <summary>
		/// The tracks use separate players so that levelUp can stop each one before starting the
		/// next; init uses only music1, while the level tracks and test keys use music2 to music4.
		/// </summary>
		private mySoundPlayer music1 = new mySoundPlayer();
		private mySoundPlayer music2 = new mySoundPlayer();
		private mySoundPlayer music3 = new mySoundPlayer();
		private mySoundPlayer music4 = new mySoundPlayer();
		/// <summary>
		/// Plays a sound file through aygshell.dll functions, either once asynchronously through an
		/// open handle or repeatedly on a background thread; Stop undoes whichever of the two is
		/// active, and Dispose only calls Stop.
		/// </summary>
		public class mySoundPlayer : IDisposable
        {
	    [DllImport("aygshell.dll")]
		extern static private UInt32 SndOpen (string pszSoundFile, ref IntPtr phSound);
	    [DllImport("aygshell.dll")]
		extern static private UInt32 SndPlayAsync (IntPtr hSound, UInt32 dwFlags);
	    [DllImport("aygshell.dll")]
		extern static private UInt32 SndClose (IntPtr hSound);
	    [DllImport("aygshell.dll")]
		extern static private UInt32 SndStop (Int32 SoundScope, IntPtr hSound);
	    [DllImport("aygshell.dll")]
		extern static private UInt32 SndPlaySync (string pszSoundFile, UInt32 dwFlags);

		/// <summary>
		/// Stop passes this scope together with a zero handle, so those SndStop calls are not tied
		/// to mySound.
		/// </summary>
		private const int SND_SCOPE_PROCESS = 1;
		private string mySoundLocation = String.Empty;
        public string SoundLocation
        {
            get { return mySoundLocation; }
            set { mySoundLocation = value; }
        }
		/// <summary>
		/// Handle filled by SndOpen in Play; IntPtr.Zero means no open sound, and Stop uses that to
		/// decide whether to stop and close.
		/// </summary>
		private IntPtr mySound = IntPtr.Zero;
		/// <summary>
		/// Loop thread started by PlayLooping; null when no loop is running.
		/// </summary>
		private Thread myThread = null;
        public void PlayLooping()
		{
            // Each pass blocks in SndPlaySync until the file ends and then starts it again; the
            // loop has no exit of its own and ends only when Stop aborts the thread.
            myThread = new Thread(delegate()
            {
                while (true)
                {
                    SndPlaySync(mySoundLocation, 0);
                }
            });
            myThread.Start();
		}
        public void Play()
		{
			// Stop runs first so that an earlier handle or loop thread is closed before mySound is
			// overwritten by the new open.
			Stop();
			// SndOpen writes the new handle into mySound through the ref argument; SoundLocation
			// must be set before this call.
			SndOpen(mySoundLocation, ref mySound);
			SndPlayAsync(mySound, 0);
		}
        public void Stop()
		{
			
			if (myThread != null)
			{
				// Playback is stopped first, then the thread is aborted so its loop cannot start
				// the file again.
				SndStop(SND_SCOPE_PROCESS, IntPtr.Zero);
				myThread.Abort();
				myThread = null;
			}
			if (mySound != IntPtr.Zero)
			{
				SndStop(SND_SCOPE_PROCESS, IntPtr.Zero);
				SndClose(mySound);
				// Resetting the handle makes a second Stop or Dispose call skip this block.
				mySound = IntPtr.Zero;
			}
		}
 
		public void Dispose()
		{
			Stop();
		}
			}

		/// <summary>
		/// One briefing dialog instance is reused; listBox1change is called with a level number
		/// before each ShowDialog.
		/// </summary>
		Touchdown.Briefing BriefingForm = new Touchdown.Briefing();

		Bitmap explosionBitmap;

		/// <summary>
		/// The level whose wave sprites are in the play field; null until the first attract tick or
		/// newGame, and removeLevel and activateLevel both accept null.
		/// </summary>
		GameLevel currentLevel;

		// Player specific
		int score = 0;
		/// <summary>
		/// Level number that picks the GameLevel, briefing and music; the save and load menu items
		/// write and read it through level.txt.
		/// </summary>
		public int huidiglevel = 0;

        /// <summary>
        /// attract is 0, so a fresh form is already in attract before init sets it explicitly.
        /// </summary>
        private enum GameStates
		{
			attract = 0,
			playing = 1
		}

		// Class Attributes
		public ShipSprite ship; 
		readonly System.Reflection.Assembly assembly = System.Reflection.Assembly.GetExecutingAssembly(); 
		/// <summary>
		/// Horizontal speed added to ship.XUpdateValue on every playing tick; key, mouse and timer
		/// code all push it, and updateShipPosition moves it 1 toward 0 each tick.
		/// </summary>
		private int shipXMoveSpeed = 1;
		private int shipYMoveSpeed = 1;
		/// <summary>
		/// A speed change is allowed only while the speed is inside this limit, and the check
		/// happens before the step is added.
		/// </summary>
		private int maxShipMoveSpeed = 12;

        /// <summary>
        /// 0 means myHeliPlayer may start; once started, updateShipPosition counts it up each
        /// playing tick and resets it to 0 after it passes 60.
        /// </summary>
        public int soundlife;
		Keys keyCode;
        public int shiptop;
		/// <summary>
		/// Set by keyDown and cleared by keyUp; while true, updateShipPosition keeps adding to the
		/// speed for keyCode on every tick.
		/// </summary>
		bool keyHeldDown = false;
		/// <summary>
		/// When true, updateGame skips checkMissile and checkShip.
		/// </summary>
		public bool editmode = false;
		GameStates state;
        /// <summary>
        /// Counters raised by checkMissile for hit scores 33, 34 and 35 and passed back into
        /// CheckForHitScore; newGame and levelUp reset all three.
        /// </summary>
        public int doorunlock = 0;
		public int nuclearunlock = 0;
        public int waterunlock = 0;

		/// <summary>
		/// InitializeComponent must run first, because init sizes backBuffer from the ClientSize it
		/// sets and enables timer1, which it creates.
		/// </summary>
		public TouchdownForm()
		{
			InitializeComponent();
            init();
		}

		protected override void Dispose( bool disposing )
		{
			base.Dispose( disposing );
		}

		/// <summary>
		/// Wires the two soft-key menus, the timer and the form events; KeyPreview lets the form
		/// see key events first, and Interval 1 asks for the shortest timer period.
		/// </summary>
		private void InitializeComponent()
		{
			mainMenu1 = new System.Windows.Forms.MainMenu();
			leftKeyMenuItem = new System.Windows.Forms.MenuItem();
			rightMenuItem = new System.Windows.Forms.MenuItem();
			exitMenuItem = new System.Windows.Forms.MenuItem();
			menuItem3 = new System.Windows.Forms.MenuItem();
			menuItem1 = new System.Windows.Forms.MenuItem();
			menuItem4 = new System.Windows.Forms.MenuItem();
			menuItem5 = new System.Windows.Forms.MenuItem();
			menuItem6 = new System.Windows.Forms.MenuItem();
			menuItem2 = new System.Windows.Forms.MenuItem();
			menuItem7 = new System.Windows.Forms.MenuItem();
			this.timer1 = new System.Windows.Forms.Timer();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.Add(this.leftKeyMenuItem);
			this.mainMenu1.MenuItems.Add(this.rightMenuItem);
			// 
			// leftKeyMenuItem
			// 
			this.leftKeyMenuItem.Text = "New Game";
			this.leftKeyMenuItem.Click += new System.EventHandler(this.leftKeyMenuItem_Click);
			// 
			// rightMenuItem
			// 
			this.rightMenuItem.MenuItems.Add(this.exitMenuItem);
			this.rightMenuItem.MenuItems.Add(this.menuItem3);
			this.rightMenuItem.MenuItems.Add(this.menuItem1);
			this.rightMenuItem.MenuItems.Add(this.menuItem4);
			this.rightMenuItem.MenuItems.Add(this.menuItem5);
			this.rightMenuItem.MenuItems.Add(this.menuItem6);
			this.rightMenuItem.MenuItems.Add(this.menuItem2);
			this.rightMenuItem.MenuItems.Add(this.menuItem7);
			this.rightMenuItem.Text = "Menu";
			// 
			// exitMenuItem
			// 
			this.exitMenuItem.Text = "Exit";
			this.exitMenuItem.Click += new System.EventHandler(this.exitMenuItem_Click);
			// 
			// menuItem3
			// 
			this.menuItem3.Text = "Save progress";
			this.menuItem3.Click += new System.EventHandler(this.menuItem3_Click);
			// 
			// menuItem1
			// 
			this.menuItem1.Text = "Touch cursor";
			this.menuItem1.Click += new System.EventHandler(this.menuItem1_Click);
			// 
			// menuItem4
			// 
			this.menuItem4.Text = "Load progress";
			this.menuItem4.Click += new System.EventHandler(this.menuItem4_Click);
			// 
			// menuItem5
			// 
			this.menuItem5.Text = "Fullscreen";
			this.menuItem5.Click += new System.EventHandler(this.menuItem5_Click);
			// 
			// menuItem6
			// 
			this.menuItem6.Text = "Goto level 1";
			this.menuItem6.Click += new System.EventHandler(this.menuItem6_Click);
			// 
			// menuItem2
			// 
			this.menuItem2.Text = "About";
			this.menuItem2.Click += new System.EventHandler(this.menuItem2_Click);
			// 
			// menuItem7
			// 
			this.menuItem7.Text = "Main menu";
			this.menuItem7.Click += new System.EventHandler(this.menuItem7_Click);
			// 
			// timer1
			// 
			this.timer1.Interval = 1;
			this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
			// 
			// TouchdownForm
			// 
			this.AutoScaleMode = AutoScaleMode.Inherit;
			this.ClientSize = new System.Drawing.Size(640, 640);
			this.ControlBox = false;
			this.KeyPreview = true;
			this.Location = new System.Drawing.Point(0, 0);
			this.Menu = this.mainMenu1;
			this.Name = "TouchdownForm";
			this.Text = "Touchdown";
			this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
			this.Load += new System.EventHandler(this.TouchdownForm_Load);
			this.Paint += new System.Windows.Forms.PaintEventHandler(this.StarLightForm_Paint);
			this.Closed += new System.EventHandler(this.StarLightForm_Closed);
			this.LostFocus += new System.EventHandler(this.StarLightForm_LostFocus);
			this.GotFocus += new System.EventHandler(this.StarLightForm_GotFocus);
			this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.StarLightForm_MouseDown);
			this.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.StarLightForm_KeyPress);
			this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.StarLightForm_KeyUp);
			this.Resize += new System.EventHandler(this.StarLightForm_Resize);
			this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.StarLightForm_MouseMove);
			this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.StarLightForm_KeyDown);
			this.ResumeLayout(false);
		}

		/// <summary>
		/// Resource names are namespace-qualified, so "ship.png" is read from
		/// "Touchdown.images.ship.png"; each call decodes a new Bitmap, so repeated names give
		/// separate objects.
		/// </summary>
		private Bitmap getBitmapResource(string name)
		{
			string ns = "Touchdown.images." + name;
			System.IO.Stream s = assembly.GetManifestResourceStream(ns);
			return new Bitmap(s);
		}

		/// <summary>
		/// Builds a new play field on the intro picture in attract and on the background picture
		/// otherwise, clears backBuffer through it and requests a repaint; backBuffer must exist
		/// before this runs.
		/// </summary>
		private void initPlayField()
		{
			// Initialize the play field
			if ("background.jpg".Length == 0)
				playField = new PlainPlayField(Settings.BackgroundColor);
			else
			{
                // On the first init, state still holds its default, attract, so the intro picture
                // is used.
                if (state == GameStates.attract)
                {
                    Bitmap imageIntro = getBitmapResource("intro.jpg");
                    playField = new ImagePlayField(imageIntro);
                }
                else
                {
                    Bitmap imageBackground = getBitmapResource("background.jpg");
                    playField = new ImagePlayField(imageBackground);
                }
				
			}

			// Do an initial Playfield clear
			using ( Graphics g = Graphics.FromImage( backBuffer ) )
				playField.Clear( g );

			// Force a redraw of the control area
			Invalidate();
		}
		
		/// <summary>
		/// Must follow initPlayField, because the 40 coloured stars, sized to the client rectangle,
		/// go into the RadarSpriteLists of the play field that method creates.
		/// </summary>
		private void initBackgroundStars()
		{
			BackgroundStarSprites.Clear();
 
			for ( int i = 0; i < 0; i++ )
				playField.RadarSpriteLists.Add( new BackgroundStarSprite( ClientRectangle ) );

			for ( int i = 0; i < 40; i++ )
				playField.RadarSpriteLists.Add( new ColoredBackgroundStarSprite( ClientRectangle ) );
		}

		/// <summary>
		/// Must run after initPlayField because it writes playField.missile, and after
		/// explosionBitmap and the sounds are loaded because both sprites take them.
		/// </summary>
		private void initShipAndMissiles()
		{
			PlayerSprites.Clear();
 
			ship = new ShipSprite( getBitmapResource( "ship.png" ), getBitmapResource( "shipleft.png" ), getBitmapResource( "shipcenter.png"), explosionBitmap, hitSound, explodeSound, ClientRectangle );
            playField.missile = new MissileSprite(getBitmapResource("rocketRight.png"), getBitmapResource("rocketLeft.png"), getBitmapResource("rocketCenter.png"), getBitmapResource("rocket2.png"), getBitmapResource("divebomb1.png"), getBitmapResource("divebomb3.png"), getBitmapResource("movingmine.png"), explosionBitmap, fireSound, ClientRectangle);

			// These static fields point every ScriptedSprite at this same ship and missile, so
			// each call here rebinds all scripted sprites to the new pair.
			ScriptedSprite.missile = playField.missile;
			ScriptedSprite.ship = ship;
 
			// Add the player sprites to the play field
			playField.PlayerLists.Add( ship );
			playField.PlayerLists.Add( playField.missile );
		}
 
		/// <summary>
		/// Clears the list and adds one level, built from the shared alienBitmaps, explosion bitmap
		/// and sounds, for 99 or 0 to 2; for any other value the list stays empty, so callers clamp
		/// huidiglevel above 2 to 0 before reading gameLevels[0].
		/// </summary>
		private void initGameLevels(int level)
		{
			gameLevels.Clear();
			if (level == 99)
			{
				gameLevels.Add(GameLevel.Level99(alienBitmaps, explosionBitmap, hitSound, explodeSound, ClientRectangle));
			}
			if (level == 0)
			{
				gameLevels.Add(GameLevel.Level00(alienBitmaps, explosionBitmap, hitSound, explodeSound, ClientRectangle));
			}
			if (level == 1)
			{
				gameLevels.Add(GameLevel.Level01(alienBitmaps, explosionBitmap, hitSound, explodeSound, ClientRectangle));
			}
			if (level == 2)
			{
				gameLevels.Add(GameLevel.Level02(alienBitmaps, explosionBitmap, hitSound, explodeSound, ClientRectangle));
			}
		}

        /// <summary>
        /// Folder of the running program; the music files and level.txt are looked up here.
        /// </summary>
        public string ApplicationFolder
        {
            get { return GetApplicationDirectory(); }
        }
        /// <summary>
        /// CodeBase is a URI. Its local path is the program file's plain path.
        /// </summary>
        private string GetApplicationDirectory()
        {
            return System.IO.Path.GetDirectoryName(new Uri(Assembly.GetExecutingAssembly().GetName().CodeBase).LocalPath);

        }
		/// <summary>
		/// Loads every resource, builds the play field, ship and GUI sprites, then starts the timer
		/// in attract on level 0. Order matters: backBuffer before initPlayField, explosionBitmap
		/// before initShipAndMissiles, and the play field before the sprites hung on it.
		/// </summary>
		private void init()
		{
			// Each SoundPlayer gets an embedded wave stream, and the Load calls below read it in
			// so that later Play calls do not read the resource again.
			hitSound.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.damaged.wav");
			hatchSound.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.hatch.wav");
			myHeliPlayer.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.Heli.wav");
			explodeSound.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.destroyed.wav");
			fireSound.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.shot.wav");
			firegasSound.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.shotgas.wav");
			fire3Sound.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.shot3.wav");
			fire2Sound.Stream = this.GetType().Assembly.GetManifestResourceStream("Touchdown.sounds.missile1.wav");
			hitSound.Load();
			hatchSound.Load();
			myHeliPlayer.Load();
			explodeSound.Load();
			fireSound.Load();
			firegasSound.Load();
			fire3Sound.Load();
			fire2Sound.Load();

			// Create backbuffer
			backBuffer = new Bitmap( ClientSize.Width, ClientSize.Height );

			// Setup bitmaps
			explosionBitmap = getBitmapResource("explosion.png");

			// A second init (Main menu) replaces the bitmaps of the first.
			foreach (Bitmap bitmap in alienBitmaps) bitmap.Dispose();
			// Insertion order below fixes each bitmap's index in the list passed to the GameLevel
			// factories; adding or removing an entry shifts every later index, and repeated names
			// such as ground3.png and mine.png each take their own index.
			alienBitmaps.Clear();

			// earth
			alienBitmaps.Add(getBitmapResource("ground3.png"));

			// patriots
			alienBitmaps.Add(getBitmapResource("patriotr.png"));
			alienBitmaps.Add(getBitmapResource("patriot.png"));

			// walls
			alienBitmaps.Add(getBitmapResource("_brick100_100.png"));
			alienBitmaps.Add(getBitmapResource("_brick100_300.png"));

			alienBitmaps.Add(getBitmapResource("ground3.png"));
			alienBitmaps.Add(getBitmapResource("_brick2_100_300.png"));
			alienBitmaps.Add(getBitmapResource("grid.png"));
			alienBitmaps.Add(getBitmapResource("_hor20_100.png"));
			alienBitmaps.Add(getBitmapResource("_vert20_100.png"));
			alienBitmaps.Add(getBitmapResource("_brick40_100.png"));

			alienBitmaps.Add(getBitmapResource("ground3.png"));
			alienBitmaps.Add(getBitmapResource("_3_brick100_100.png"));
			alienBitmaps.Add(getBitmapResource("mine.png"));
			alienBitmaps.Add(getBitmapResource("enemy2.png"));

			// things to blast
			alienBitmaps.Add(getBitmapResource("ground3.png"));
			alienBitmaps.Add(getBitmapResource("factory.png"));
			alienBitmaps.Add(getBitmapResource("argonplant2.png"));
			alienBitmaps.Add(getBitmapResource("mine.png"));
			alienBitmaps.Add(getBitmapResource("_brickvertlang.png"));
			alienBitmaps.Add(getBitmapResource("waterplant.png"));
			alienBitmaps.Add(getBitmapResource("greenhouse1.png"));
			alienBitmaps.Add(getBitmapResource("mine.png"));
			alienBitmaps.Add(getBitmapResource("tank.png"));

			alienBitmaps.Add(getBitmapResource("ground3.png"));
			alienBitmaps.Add(getBitmapResource("tankr.png"));
			alienBitmaps.Add(getBitmapResource("mine.png"));
			alienBitmaps.Add(getBitmapResource("door.png"));
			alienBitmaps.Add(getBitmapResource("door.png"));
			alienBitmaps.Add(getBitmapResource("grid.png"));
			alienBitmaps.Add(getBitmapResource("launcher.png"));

			// stones to be bad to
			alienBitmaps.Add(getBitmapResource("blok2hoog.png"));

			alienBitmaps.Add(getBitmapResource("land3.png"));
			alienBitmaps.Add(getBitmapResource("land3onder.png"));
			alienBitmaps.Add(getBitmapResource("land2omhoog.png"));
			alienBitmaps.Add(getBitmapResource("land2omlaag.png"));
			alienBitmaps.Add(getBitmapResource("land1.png"));

			alienBitmaps.Add(getBitmapResource("beam.png"));
			alienBitmaps.Add(getBitmapResource("stopl.png"));
			alienBitmaps.Add(getBitmapResource("stopr.png"));
			alienBitmaps.Add(getBitmapResource("portal2.png"));
			alienBitmaps.Add(getBitmapResource("beam.png"));
			alienBitmaps.Add(getBitmapResource("humvee.png"));
			alienBitmaps.Add(getBitmapResource("robot.png"));
			alienBitmaps.Add(getBitmapResource("_3_brick100_100_4.png"));
			alienBitmaps.Add(getBitmapResource("_3_brick100_100_5.png"));
			alienBitmaps.Add(getBitmapResource("fastright.png"));
			alienBitmaps.Add(getBitmapResource("wave.png"));
			alienBitmaps.Add(getBitmapResource("stone.png"));
			alienBitmaps.Add(getBitmapResource("horilong.png"));

			alienBitmaps.Add(getBitmapResource("mars.png"));
			alienBitmaps.Add(getBitmapResource("mars2.png"));
			alienBitmaps.Add(getBitmapResource("mars3.png"));
			alienBitmaps.Add(getBitmapResource("beamdoor.png"));
			alienBitmaps.Add(getBitmapResource("nuclearplant.png"));
			alienBitmaps.Add(getBitmapResource("beamdoor3.png"));
			alienBitmaps.Add(getBitmapResource("bigbird.png"));
            alienBitmaps.Add(getBitmapResource("waterplant.png"));
//---bonus stage LIGHT - level 4
			alienBitmaps.Add(getBitmapResource("_brickvertlangr.png"));
			alienBitmaps.Add(getBitmapResource("_brickvertlangy.png"));

			alienBitmaps.Add(getBitmapResource("horilongr.png"));
			alienBitmaps.Add(getBitmapResource("horilongy.png"));
//--------------------
//---bonus stage DARK - level 4
			alienBitmaps.Add(getBitmapResource("cubegkl.png"));
			alienBitmaps.Add(getBitmapResource("cubegkly.png"));

			alienBitmaps.Add(getBitmapResource("cuber.png"));
			alienBitmaps.Add(getBitmapResource("_3_brick100_100_r.png"));
			alienBitmaps.Add(getBitmapResource("cubegrijs.png"));
			alienBitmaps.Add(getBitmapResource("_brickvertlangz.png"));
			alienBitmaps.Add(getBitmapResource("_3_brick100_100_r2.png"));

			alienBitmaps.Add(getBitmapResource("blok2r.png"));
			alienBitmaps.Add(getBitmapResource("blok2hoogr.png"));
			
            // Load the InGame music
            music1.SoundLocation = (ApplicationFolder + "\\1.mp3");
            // Play stops any earlier playback on music1 first, so a second init restarts the track
            // instead of opening a second copy.
            music1.Play();

            // Load/Initialize the Play Field
            initPlayField();

			// Setup the background stars
			initBackgroundStars();

			// Setup initial ship and missiles
			initShipAndMissiles();

			// The enemy rocket list starts empty here and is filled by loadRockets when a game
			// starts.
			playField.Rockets.Clear();

			// add new weapon
            playField.Rocket1sprite = new unitSprite(getBitmapResource("weapon1.png"), getBitmapResource("weapon1.png"), 1, 1, 650, 225, 475, 50, ClientRectangle);
            playField.HumveeBitmap = getBitmapResource("weapon4.png");
            playField.RobotBitmap = getBitmapResource("weapon3.png");

			// add energy bar
            playField.energysprite = new GuiItemSprite(getBitmapResource("energy.png"), getBitmapResource("energy.png"), 99, 39, 32, ClientRectangle);
            playField.energyredsprite = new GuiItemSprite(getBitmapResource("energyred.png"), getBitmapResource("energy.png"), 99, 61, 32, ClientRectangle);
            playField.energybluesprite = new GuiItemSprite(getBitmapResource("energyblue.png"), getBitmapResource("energy.png"), 99, 82, 32, ClientRectangle);
            playField.menubackgroundsprite = new GuiItemSprite(getBitmapResource("menubackground.png"), getBitmapResource("energy.png"), 99, 30, 10, ClientRectangle);
            playField.pointersprite = new GuiItemSprite(getBitmapResource("pointer.png"), getBitmapResource("energy.png"), 99, 105, 175, ClientRectangle);
            playField.aboutsprite = new GuiItemSprite(getBitmapResource("about.png"), getBitmapResource("energy.png"), 10, 30, 153, ClientRectangle);
            playField.rocketiconsprite = new GuiItemSprite(getBitmapResource("rocketicon.png"), getBitmapResource("energy.png"), 10, 140, 15, ClientRectangle);
            playField.rocket2iconsprite = new GuiItemSprite(getBitmapResource("rocket2icon.png"), getBitmapResource("energy.png"), 10, 310, 15, ClientRectangle);
            playField.rocket3iconsprite = new GuiItemSprite(getBitmapResource("rocket3icon.png"), getBitmapResource("energy.png"), 10, 140, 15, ClientRectangle);
            playField.rocket4iconsprite = new GuiItemSprite(getBitmapResource("rocket4icon.png"), getBitmapResource("energy.png"), 10, 310, 15, ClientRectangle);
			
            // Only the three energy bars get their rectangles moved to their X and Y here; the
            // other GUI sprites keep what their constructor set.
            playField.energysprite.SpriteRectangle.X = playField.energysprite.X;
			playField.energysprite.SpriteRectangle.Y = playField.energysprite.Y;
			playField.energyredsprite.SpriteRectangle.X=playField.energyredsprite.X;
			playField.energyredsprite.SpriteRectangle.Y=playField.energyredsprite.Y;	
			playField.energybluesprite.SpriteRectangle.X=playField.energybluesprite.X;
			playField.energybluesprite.SpriteRectangle.Y=playField.energybluesprite.Y;
			
			playField.ballsprite = new GuiItemSprite(getBitmapResource("ball.png"), getBitmapResource("energy.png"), 99, 39, 90, ClientRectangle);

			// Turn the Game Timer on
			timer1.Enabled = true;
			

			state = GameStates.attract;

            huidiglevel = 0;

            ScreenOrientation.ScreenMode ScreenMode1 = new ScreenOrientation.ScreenMode();
            // The same mode change as the Fullscreen menu item, run on every init.
            ScreenMode1.ChangeMode(270);
		}
        #region RemoveLevel
		/// <summary>
		/// Clears backBuffer through the play field even when level is null, then takes each wave's
		/// sprite out of GameSpriteLists, undoing activateLevel.
		/// </summary>
		private void removeLevel(GameLevel level)
		{
			// Remove the alien waves
			using ( Graphics g2 = Graphics.FromImage( backBuffer ) )
				playField.Clear( g2 );
            if (level == null)
            {
                return;
            }
			foreach ( AttackWave wave in level.Waves )
				playField.GameSpriteLists.Remove( wave.ASprite );
		}
        #endregion

        #region activateLevel
        /// <summary>
        /// A null level is ignored; otherwise ResetLevel runs before the wave sprites are added to
        /// GameSpriteLists.
        /// </summary>
        private void activateLevel(GameLevel level)
        {
			if (level == null)
			{
				return;
			}
			level.ResetLevel();

			// Setup the attack waves
			foreach (AttackWave wave in level.Waves)
				playField.GameSpriteLists.Add(wave.ASprite);

        }
        #endregion

        #region addRockets
        /// <summary>
        /// Rebuilds the enemy rocket list from currentLevel, adding sprites only for waves whose
        /// sprite Tag is 1, 2, 22, 23, 25, 30 or 56 and placing each by offsets from the wave's
        /// current x and y. A Tag 23 wave at (300, 200) gets one sprite with positions (460, 225)
        /// and (700, 225). currentLevel must not be null.
        /// </summary>
        private void loadRockets()
        {
            playField.Rockets.Clear();
            foreach (AttackWave wave in currentLevel.Waves)
            {
                if (wave.ASprite.Tag == 2)
                {
                    playField.Rockets.Add(new unitSprite(getBitmapResource("weapon1.png"), getBitmapResource("weapon1.png"), 2, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x, wave.ASprite.CurrentAttackWave.y, wave.ASprite.CurrentAttackWave.x - 100, wave.ASprite.CurrentAttackWave.y - 100, ClientRectangle));
                }
                if (wave.ASprite.Tag == 1)
                {
                    playField.Rockets.Add(new unitSprite(getBitmapResource("weapon1.png"), getBitmapResource("weapon1.png"), 2, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 40, wave.ASprite.CurrentAttackWave.y, wave.ASprite.CurrentAttackWave.x + 140, wave.ASprite.CurrentAttackWave.y - 100, ClientRectangle));
                }
                if (wave.ASprite.Tag == 22)
                {
                    playField.Rockets.Add(new unitSprite(getBitmapResource("weapon1.png"), getBitmapResource("weapon1.png"), 1, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 40, wave.ASprite.CurrentAttackWave.y + 30, wave.ASprite.CurrentAttackWave.x + 180, wave.ASprite.CurrentAttackWave.y + 30, ClientRectangle));
                }
                if (wave.ASprite.Tag == 23)
                {
                    playField.Rockets.Add(new unitSprite(getBitmapResource("weapon2.png"), getBitmapResource("weapon1.png"), 1, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 160, wave.ASprite.CurrentAttackWave.y + 25, wave.ASprite.CurrentAttackWave.x + 400, wave.ASprite.CurrentAttackWave.y + 25, ClientRectangle));
                }
                if (wave.ASprite.Tag == 25)
                {
                    playField.Rockets.Add(new unitSprite(getBitmapResource("weapon2.png"), getBitmapResource("weapon1.png"), 1, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x - 60, wave.ASprite.CurrentAttackWave.y + 25, wave.ASprite.CurrentAttackWave.x - 300, wave.ASprite.CurrentAttackWave.y + 25, ClientRectangle));
                }
                if (wave.ASprite.Tag == 30)
                {
                    playField.Rockets.Add(new unitSprite(getBitmapResource("weapon4.png"), getBitmapResource("weapon4.png"), 3, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 30, wave.ASprite.CurrentAttackWave.y, wave.ASprite.CurrentAttackWave.x + 30, wave.ASprite.CurrentAttackWave.y - 450, ClientRectangle));
                }
                if (wave.ASprite.Tag == 56)
                {
                    // Tag 56 also sets the wave sprite's HitLimit to 120 and adds six sprites,
                    // four with flare1 and two with flare2, all carrying the wave's uniqueid.
                    wave.ASprite.HitLimit = 120;
                    playField.Rockets.Add(new unitSprite(getBitmapResource("flare1.png"), getBitmapResource("weapon4.png"), 3, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 200, wave.ASprite.CurrentAttackWave.y, wave.ASprite.CurrentAttackWave.x + 30, wave.ASprite.CurrentAttackWave.y - 450, ClientRectangle));
                    playField.Rockets.Add(new unitSprite(getBitmapResource("flare1.png"), getBitmapResource("weapon4.png"), 3, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 60, wave.ASprite.CurrentAttackWave.y, wave.ASprite.CurrentAttackWave.x + 30, wave.ASprite.CurrentAttackWave.y - 450, ClientRectangle));
                    playField.Rockets.Add(new unitSprite(getBitmapResource("flare1.png"), getBitmapResource("weapon4.png"), 4, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 200, wave.ASprite.CurrentAttackWave.y + 40, wave.ASprite.CurrentAttackWave.x + 30, wave.ASprite.CurrentAttackWave.y - 450, ClientRectangle));
                    playField.Rockets.Add(new unitSprite(getBitmapResource("flare1.png"), getBitmapResource("weapon4.png"), 4, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 60, wave.ASprite.CurrentAttackWave.y + 40, wave.ASprite.CurrentAttackWave.x + 30, wave.ASprite.CurrentAttackWave.y - 450, ClientRectangle));

                    playField.Rockets.Add(new unitSprite(getBitmapResource("flare2.png"), getBitmapResource("weapon1.png"), 1, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x - 60, wave.ASprite.CurrentAttackWave.y + 25, wave.ASprite.CurrentAttackWave.x - 300, wave.ASprite.CurrentAttackWave.y + 25, ClientRectangle));
                    playField.Rockets.Add(new unitSprite(getBitmapResource("flare2.png"), getBitmapResource("weapon1.png"), 1, wave.ASprite.uniqueid, wave.ASprite.CurrentAttackWave.x + 250, wave.ASprite.CurrentAttackWave.y + 25, wave.ASprite.CurrentAttackWave.x + 500, wave.ASprite.CurrentAttackWave.y + 25, ClientRectangle));

                }

            }


        }
        #endregion

        #region NewGame
        /// <summary>
        /// Starts play at huidiglevel: resets the counters and score, drops the current level,
        /// shows the briefing, then builds the new level, loads its rockets and activates it.
        /// ShowDialog blocks here until the briefing closes.
        /// </summary>
        private void newGame()
		{
            state = GameStates.playing;
            playField.Changebackground(getBitmapResource("background.jpg"));
            doorunlock = 0;
            nuclearunlock = 0;
            waterunlock = 0;
            ship.teller = 0;

			score = 0;

			// The previous level's sprites must be removed before currentLevel is replaced.
			// Otherwise they stay in GameSpriteLists. The intro level goes too, so attract builds
			// it again.
			removeLevel(currentLevel);
			introloaded = false;

			ship.Reset();

            BriefingForm.listBox1change(huidiglevel);
			BriefingForm.ShowDialog();

            // Levels above 2 fall back to 0 because initGameLevels builds only levels 0 to 2 for
            // play.
            if (huidiglevel > 2) { huidiglevel = 0; }

			initGameLevels(huidiglevel);

			currentLevel = gameLevels[0] as GameLevel;

			if (state == GameStates.playing)
        		loadRockets();
			activateLevel(currentLevel);


			
			
		}
		#endregion

		#region LevelUp
		/// <summary>
		/// Advances huidiglevel and stops all four music players. For levels 1 to 9 it then starts
		/// that level's track and shows its briefing, and it rebuilds the level the same way
		/// newGame does.
		/// </summary>
		private void levelUp()
		{
            doorunlock = 0;
            waterunlock = 0;
            nuclearunlock = 0;
            huidiglevel++;
			// The new level's music replaces whatever track is playing.
			music1.Stop(); music2.Stop(); music3.Stop(); music4.Stop();
			if (huidiglevel == 1)
			{
                music2.SoundLocation = (ApplicationFolder + "\\7.mp3");
				music2.Play();
				BriefingForm.listBox1change(1);
				BriefingForm.ShowDialog();
			}
			if (huidiglevel == 2)
			{
				music2.SoundLocation = (ApplicationFolder + "\\6.mp3");
				music2.Play();
				BriefingForm.listBox1change(2);
				BriefingForm.ShowDialog();
			}
            if (huidiglevel == 3)
            {
				music3.SoundLocation = (ApplicationFolder + "\\7.mp3");
				music3.Play();
                BriefingForm.listBox1change(3);
                BriefingForm.ShowDialog();
            }
            if (huidiglevel == 4)
            {
				music4.SoundLocation = (ApplicationFolder + "\\3.mp3");
				music4.Play();
                BriefingForm.listBox1change(4);
                BriefingForm.ShowDialog();
            }
            if (huidiglevel == 5)
            {
				music4.SoundLocation = (ApplicationFolder + "\\4.mp3");
				music4.Play();
                BriefingForm.listBox1change(5);
                BriefingForm.ShowDialog();
            }
            if (huidiglevel == 6)
            {
				music4.SoundLocation = (ApplicationFolder + "\\5.mp3");
				music4.Play();
                BriefingForm.listBox1change(6);
                BriefingForm.ShowDialog();
            }
            if (huidiglevel == 7)
            {
				music3.SoundLocation = (ApplicationFolder + "\\7.mp3");
				music3.Play();
                BriefingForm.listBox1change(7);
                BriefingForm.ShowDialog();
            }
            if (huidiglevel == 8)
            {
				music3.SoundLocation = (ApplicationFolder + "\\2.mp3");
				music3.Play();
                BriefingForm.listBox1change(8);
                BriefingForm.ShowDialog();
            }
            if (huidiglevel == 9)
            {
                music3.SoundLocation = (ApplicationFolder + "\\2.mp3");
                music3.Play();
                BriefingForm.listBox1change(9);
                BriefingForm.ShowDialog();
                // After level 9 the count wraps to 0.
                huidiglevel = 0;
            }
			removeLevel(currentLevel);
			ship.Reset();

            // From level 2 the count becomes 3, music3 plays 7.mp3 and briefing 3 is shown, then
            // this clamp turns it to 0 and Level00 is built.
            if (huidiglevel > 2) { huidiglevel=0; }
			initGameLevels(huidiglevel);

			currentLevel = gameLevels[0] as GameLevel;
            loadRockets();

			activateLevel(currentLevel);
		}
		#endregion

		#region checkLevelStatus
		private void checkLevelStatus()
		{
			// The flag is cleared before levelUp so that one request gives exactly one level
			// change.
			if (ship.levelup)
			{
				ship.levelup = false;
				levelUp();
			}
		}
		#endregion

		#region updateScoreDisplay
		public void updateScoreDisplay()
		{
			// Shows the score, the shield limit and the hit count in the window title, rewritten
			// on every playing tick.
			this.Text = "Scr: " + score + " Shld: " + ship.HitLimit + " Hit: " + ship.hitCount;
		}
		#endregion

        #region checkMissile
        private void checkMissile() {
            // Hits are checked only while the missile is out of its loaded state. Codes 33, 34 and
            // 35 play the hatch sound, bump doorunlock, nuclearunlock or waterunlock and then
            // score 1. Code 74 lowers damage by 10 when it is above 20 and raises shield by 10
            // when it is below 80, and still adds 74. Code 98 calls levelUp and also adds 98.
            if (playField.missile.State != MissileSpriteStates.loaded) {
                int hitScore = currentLevel.CheckForHitScore(playField.missile, playField.Rockets, doorunlock, nuclearunlock, waterunlock);
                if (hitScore == 33) { hatchSound.Play(); doorunlock = doorunlock + 1; hitScore = 1; }
                if (hitScore == 34) { hatchSound.Play(); nuclearunlock = nuclearunlock + 1; hitScore = 1; }
                if (hitScore == 74) { if (ship.damage > 20) { ship.damage -= 10; } if (ship.shield < 80) { ship.shield += 10; } }
                if (hitScore == 35) { hatchSound.Play(); waterunlock = waterunlock + 1; hitScore = 1; }
				if (hitScore == 98) { levelUp(); }
				if (hitScore > 0) { this.score = this.score + hitScore; }
			}
        }

        #endregion

		#region checkShip
		private void checkShip()
		{
			// Damage is clamped to 100 after the level collision check but before the rocket
			// loops, so rocket hits in the same call can leave it above 100 until updateGame's
			// damage > 99 test on its next tenth tick.
			currentLevel.CheckForShipCollide(ship);
            if (ship.damage > 100) { ship.damage = 100; }
			foreach (unitSprite rocket in playField.Rockets)
			{
                // A visible rocket touching the ship costs 10 shield, or 10 damage once shield is
                // 10 or less; shield 15 becomes 5, then the next hit adds 10 damage. Hiding the
                // rocket stops it from hitting again on later ticks.
                if ((rocket.Visible) && (ship.SpriteRectangle.IntersectsWith(rocket.SpriteRectangle)))
				{ 
					ship.HitHasKilled(1);
                    if (ship.shield > 10) { ship.shield -= 10; } else { ship.damage += 10; }
					rocket.Visible = false;
				}
			}
			// Rockets in HumveeRockets are handled the same way.
			foreach (unitSprite rocket in playField.HumveeRockets)
			{
				if ((rocket.Visible) && (ship.SpriteRectangle.IntersectsWith(rocket.SpriteRectangle)))
				{ 
					ship.HitHasKilled(1);
                    if (ship.shield > 10) { ship.shield -= 10; } else { ship.damage += 10; }
					rocket.Visible = false;
				}
			}
		}

		#endregion

		#region keyDown
		/// <summary>
		/// Remembers the key so that updateShipPosition keeps accelerating in that direction on
		/// every tick until keyUp.
		/// </summary>
		private void keyDown(Keys inKeyCode)
		{

			keyHeldDown = true;

			keyCode = inKeyCode;



		}

		#endregion

		#region keyUp
		/// <summary>
		/// X speed goes to 1, not 0, and Y speed is kept, so both run down through
		/// updateShipPosition's decay.
		/// </summary>
		private void keyUp()
		{
			keyHeldDown = false;
			shipXMoveSpeed = 1;
		}

		#endregion

		#region updateShipPosition
		/// <summary>
		/// Advances the sound gate, applies held-key acceleration, moves both speeds 1 toward 0 and
		/// adds them to the ship's update values. With Right held from speed 1, X speed after each
		/// tick is 3, 5, 7, 9, 11, 13, then cycles 12, 11, 13, because 3 is added only while the
		/// speed is below 12 and 1 is taken off every tick.
		/// </summary>
		private void updateShipPosition()
		{
            // After a start sets soundlife to 1, 60 increments bring it to 61 and back to 0, so
            // the sound can restart at most once per 60 ticks.
            if (soundlife > 0) { soundlife++; }
            if (soundlife > 60) { soundlife = 0; }

			if ( keyHeldDown == true )
			{
				switch ( keyCode )
				{
					case Keys.Down:
                        if (shipYMoveSpeed < maxShipMoveSpeed) { shipYMoveSpeed += 2; }
						ship.State = ShipSpriteStates.visiblecenter;
						if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
						break;
					case Keys.Up:
						if (shipYMoveSpeed > -maxShipMoveSpeed) { shipYMoveSpeed -= 2; }
						ship.State = ShipSpriteStates.visiblecenter;
						if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
						break;
					case Keys.Left:
                        if (shipXMoveSpeed > -maxShipMoveSpeed) { shipXMoveSpeed -= 3; }
						ship.State = ShipSpriteStates.visibleleft;
						if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
						break;
					case Keys.Right:
                        if (shipXMoveSpeed < maxShipMoveSpeed) { shipXMoveSpeed += 3; }
						ship.State = ShipSpriteStates.visibleright;
						if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
						break;
				}
			}

			// With no key held, a speed of 5 reaches 0 after five ticks.
			if (shipXMoveSpeed < 0) shipXMoveSpeed++;
			else if (shipXMoveSpeed > 0) shipXMoveSpeed--;

			if (shipYMoveSpeed < 0) shipYMoveSpeed++;
			else if (shipYMoveSpeed > 0) shipYMoveSpeed--;

			ship.XUpdateValue += shipXMoveSpeed;
			ship.YUpdateValue += shipYMoveSpeed;
		}
        #endregion

        #region fireMissile
        /// <summary>
        /// Ignored outside playing. The missile starts centred above the ship: with ship X 100 and
        /// width 40 and a missile 10 wide, it fires at X 115 with its bottom at the ship's top.
        /// </summary>
        private void fireMissile() {
            if (state == GameStates.playing) {
                playField.missile.Fire(ship.SpriteRectangle.X + (ship.SpriteRectangle.Width / 2) - (playField.missile.SpriteRectangle.Width / 2), ship.SpriteRectangle.Y - playField.missile.SpriteRectangle.Height, ship.State, fireSound, fire2Sound, playField.rocket2weapon);
            }
        }
        #endregion

        #region keyPress
        /// <summary>
        /// Matching is case-sensitive, so only uppercase letters act, and W to Y return without
        /// effect.
        /// </summary>
        private void keyPress(char key) {
            // Tab and Enter both fire.
            if (key == '\t')
            { fireMissile(); return; }
            if (key == '\r')
            { fireMissile(); return; }
            // 'A' turns on editmode, which switches off the hit checks, and pushes X speed 20
            // further in the negative direction.
            if (key == 'A') { editmode = true; shipXMoveSpeed = shipXMoveSpeed - 20; return; }
            if (key == 'F') { ship.fuel = ship.fuel + 100; return; }
            // 'N' only sets the flag; checkLevelStatus acts on it on the next playing tick.
            if (key == 'N') { ship.levelup = true; return; }
            if (key == 'Q') {music2.SoundLocation = (ApplicationFolder + "\\1.mp3"); music2.Play();  return; }
            if (key == 'W') { return; }
            if (key == 'E') { return; }
            if (key == 'R') { return; }
            if (key == 'T') { return; }
            if (key == 'Y') { return; }
            if (key == 'U') { music2.SoundLocation = (ApplicationFolder + "\\7.mp3"); music2.Play(); return; }
        }
#endregion

        #region updateGame
        /// <summary>
        /// Runs once per timer tick. Every tenth tick, in either state, the ship's Y update value
        /// rises by 1 and fuel drops by 4, and running out of fuel or passing damage 99 sends the
        /// game to attract. With fuel 100 that is 25 deductions, so the 26th tenth tick, 260 ticks
        /// in, ends play.
        /// </summary>
        private void updateGame() {
            ship.teller++;
            if (ship.teller == 10) {
                ship.YUpdateValue++;
                ship.teller = 0;
                if (ship.fuel > 3) { ship.fuel -= 4; } else { state = GameStates.attract; }
                // Damage is zeroed after the switch to attract, so this test does not fire again
                // on the next tenth tick.
                if (ship.damage > 99) { ship.damage = 100; state = GameStates.attract; ship.damage = 0; }
            }
            switch (state) {
                case GameStates.playing:
                    updateShipPosition();
                    if (!editmode) { checkMissile(); }
                    // checkShip is also skipped while playField.minemoving is set.
                    if (!editmode & !playField.minemoving) { checkShip(); }
                    checkLevelStatus();
                    foreach (unitSprite rocket in playField.Rockets) {
                        if ((rocket.playsound) && (rocket.Visible == true)) {
                            // A rocket's pending sound plays only when the rocket lies between 140
                            // left and 350 right of ship.XUpdateValue and between 150 above and
                            // 350 below ship.YUpdateValue. playsound is cleared either way, so an
                            // out-of-range sound is dropped, not delayed.
                            if ((rocket.SpriteRectangle.X > (ship.XUpdateValue - 140) & (rocket.SpriteRectangle.X < (ship.XUpdateValue + 350)) & rocket.SpriteRectangle.Y < (ship.YUpdateValue + 350) & (rocket.SpriteRectangle.Y > (ship.YUpdateValue - 150)))) {

                                if (rocket.Tag == 3) { fireSound.Play(); }
                                if (rocket.Tag == 1) { firegasSound.Play(); }
                                if (rocket.Tag == 2) { fire3Sound.Play(); }
                            }
                            rocket.playsound = false;
                        }
                    }
                    // Sound requests raised by the play field are played once, and their flags are
                    // cleared.
                    if (playField.fire3SoundPlay) { fire3Sound.Play(); playField.fire3SoundPlay = false; }
                    if (playField.fireSoundPlay) { fireSound.Play(); playField.fireSoundPlay = false; }
                    // The play field draws into backBuffer, and Invalidate then lets Paint copy it
                    // to the screen.
                    GVector MyGVector = mySensor.GetGVector();
                    using (Graphics g = Graphics.FromImage(backBuffer)) {
                        playField.UpdateGame(g, ship.XUpdateValue, ship.YUpdateValue, ship.XUpdateValue, ship.YUpdateValue, ship.xposition, ship.yposition, ship.fuel, ship.shield, ship.damage, ship.SpriteRectangle.X, ship.SpriteRectangle.Y, MyGVector);
                    }
                    updateScoreDisplay();
                    Invalidate();
                    break;
                case GameStates.attract:
                    using (Graphics g = Graphics.FromImage(backBuffer)) {
                        // The intro level is built only once per visit to attract. newGame and
                        // menuItem7 clear introloaded, so it is built again in place of the played
                        // level, on the intro picture.
                        if (!introloaded) { removeLevel(currentLevel); playField.Changebackground(getBitmapResource("intro.jpg")); initGameLevels(99); currentLevel = gameLevels[0] as GameLevel; activateLevel(currentLevel); introloaded = true; }
                        // The attract tick draws through Updateintro with the same arguments as
                        // the playing tick.
                        MyGVector = mySensor.GetGVector();
                        playField.Updateintro(g, ship.XUpdateValue, ship.YUpdateValue, ship.XUpdateValue, ship.YUpdateValue, ship.xposition, ship.yposition, ship.fuel, ship.shield, ship.damage, ship.SpriteRectangle.X, ship.SpriteRectangle.Y, MyGVector);
                        Invalidate();
                    }
                    break;
            }
        }

        #endregion
        #region resumeGame
        /// <summary>
        /// Losing focus stops updateGame by disabling the timer; resumeGame reverses both steps.
        /// </summary>
        private void pauseGame()
		{
			// Stop all Sound
			Sound.StopSound();

			// Stop the Game Timer
			timer1.Enabled = false;
		}

		private void resumeGame()
		{
			// Resume the sound
			Sound.ResumeSound();

			// Resume the Game Timer
			timer1.Enabled = true;
		}
		#endregion

		#region OnPaintBackground
		/// <summary>
		/// Leaving this empty stops the default background erase, so each Paint shows only the full
		/// backBuffer copy, with no cleared frame in between.
		/// </summary>
		protected override void OnPaintBackground( PaintEventArgs e )
		{
			// No need to handle this, but don't remove!
		}
		#endregion

		#region main
		/// <summary>
		/// Entry point; Run returns when the form closes or Application.Exit is called.
		/// </summary>
		static void Main() 
		{
			System.Windows.Forms.Application.Run( new TouchdownForm() );
		}


		#endregion

		private void timer1_Tick(object sender, System.EventArgs e)
		{
            updateGame();
		}

		private void StarLightForm_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
		{
			// Draw the entire backBuffer in one blit
			e.Graphics.DrawImage( backBuffer, 0, 0 );
		}

		private void leftKeyMenuItem_Click(object sender, System.EventArgs e)
		{
			newGame();
		}

		/// <summary>
		/// This handler changes speed directly in steps of 5, so it can overshoot the limit by up
		/// to 4.
		/// </summary>
		private void StarLightForm_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			// This handler does not set keyHeldDown. Each KeyDown event gives one push that
			// updateShipPosition then decays by 1 per tick, and it sets the ship's facing and the
			// sound gate the same way the held-key path does.
			switch ( e.KeyCode )
			{
				case Keys.Down:
					if (shipYMoveSpeed < maxShipMoveSpeed) { shipYMoveSpeed += 5; }
					ship.State = ShipSpriteStates.visiblecenter;
					if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
					break;
				case Keys.Up:
					if (shipYMoveSpeed > -maxShipMoveSpeed) { shipYMoveSpeed -= 5; }
					ship.State = ShipSpriteStates.visiblecenter;
					if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
					break;
				case Keys.Left:
					if (shipXMoveSpeed > -maxShipMoveSpeed) { shipXMoveSpeed -= 5; }
					ship.State = ShipSpriteStates.visibleleft;
					if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
					break;
				case Keys.Right:
					if (shipXMoveSpeed < maxShipMoveSpeed) { shipXMoveSpeed += 5; }
					ship.State = ShipSpriteStates.visibleright;
					if (soundlife == 0) { myHeliPlayer.Play(); soundlife++; }
					break;
			}
		}

		private void StarLightForm_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			keyUp();
		}

		private void StarLightForm_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
		{
			keyPress(e.KeyChar);
		}

		private void exitMenuItem_Click(object sender, System.EventArgs e)
		{
			System.Windows.Forms.Application.Exit();
		}

		private void StarLightForm_LostFocus(object sender, System.EventArgs e)
		{
			pauseGame();	
		}

		private void StarLightForm_GotFocus(object sender, System.EventArgs e)
		{
			resumeGame();
		}
		
		/// <summary>
		/// In rows above y 70, the weapon switches when playField.weaponchange is 5. X 131 to 279
		/// toggles rocket2weapon between 1 and 3, turning 2 into 1 and 4 into 3, and X 301 to 459
		/// toggles it between 2 and 4, turning 1 into 2 and 3 into 4. Setting weaponchange to 0
		/// blocks further switches until it is 5 again.
		/// </summary>
		protected void StarLightForm_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			if (e.Y < 70)
			{
				if ((e.X > 130) & (e.X < 280) & (playField.weaponchange == 5))
				{
					if ((playField.rocket2weapon == 3) || (playField.rocket2weapon == 2)) { playField.rocket2weapon = 1; playField.weaponchange = 0; }
					else if ((playField.rocket2weapon == 1)||(playField.rocket2weapon==4)) { playField.weaponchange = 0; playField.rocket2weapon = 3; }
				}
				else if ((e.X > 300) & (e.X < 460) & (playField.weaponchange == 5))
				{
					if ((playField.rocket2weapon == 1) || (playField.rocket2weapon == 4)) { playField.weaponchange = 0; playField.rocket2weapon = 2; }
					else if ((playField.rocket2weapon == 2) || (playField.rocket2weapon == 3)) { playField.rocket2weapon = 4; playField.weaponchange = 0; };
				}
			}
            // Every move event then steers by one step per axis: Y above 330 pushes down, Y below
            // 290 pushes up, X below 195 pushes left and X above 300 pushes right, while points
            // inside those bands leave the speed alone. A point in the weapon row also counts as
            // below 290.
            if ((e.Y > 330)) { 
                if (shipYMoveSpeed < maxShipMoveSpeed) { shipYMoveSpeed++; }
                ship.State = ShipSpriteStates.visiblecenter;
			}
			if ((e.Y < 290)) {
                if (shipYMoveSpeed > -maxShipMoveSpeed) { shipYMoveSpeed--; }
                ship.State = ShipSpriteStates.visiblecenter;
			}
			if ((e.X < 195)) {
                if (shipXMoveSpeed > -maxShipMoveSpeed) { shipXMoveSpeed--; }
                ship.State = ShipSpriteStates.visibleleft;
			}
			if ((e.X > 300)) {
				if (shipXMoveSpeed < maxShipMoveSpeed) { shipXMoveSpeed++; }
				ship.State = ShipSpriteStates.visibleright;
			};
		}

		protected void StarLightForm_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
		}

		/// <summary>
		/// The null check skips resize events raised during InitializeComponent, before init has
		/// created backBuffer and playField. The old buffer is disposed only after the field points
		/// at the new one.
		/// </summary>
		private void StarLightForm_Resize(object sender, System.EventArgs e)
		{
			if (playField != null)
			{
				Bitmap oldBuffer = backBuffer;
				backBuffer = new Bitmap( ClientSize.Width, ClientSize.Height );
				oldBuffer.Dispose();
                playField.resize = true;
			}
		}

		private void StarLightForm_Closed(object sender, System.EventArgs e)
		{
		}

		private void menuItem1_Click(object sender, System.EventArgs e)
		{
			if (playField.showcursor) {playField.showcursor = false; }
			else {playField.showcursor = true;}
		}

		/// <summary>
		/// Only huidiglevel changes here; the loaded level takes effect at the next New Game.
		/// </summary>
		private void menuItem4_Click(object sender, System.EventArgs e)
		{
			string destfilename = ApplicationFolder + "\\level.txt";
			// With no saved progress the level stays as it is.
			if (!System.IO.File.Exists(destfilename)) return;
			using (System.IO.StreamReader sr = new System.IO.StreamReader(destfilename))
			{
				// Every line is parsed and the last number wins; a non-numeric line is passed over.
				int level;
				while (sr.Peek() >= 0)
				{
					if (Int32.TryParse(sr.ReadLine(), out level)) huidiglevel = level;
				}
			}
		}

		private void menuItem5_Click(object sender, System.EventArgs e)
		{
            ScreenOrientation.ScreenMode ScreenMode1 = new ScreenOrientation.ScreenMode();
            ScreenMode1.ChangeMode(270);
            WindowState = FormWindowState.Maximized;
		}

		/// <summary>
		/// Deleting first lets FileMode.CreateNew succeed, since CreateNew fails when the file
		/// exists. The level is written as bare digits with no newline, which the load item reads
		/// back as one line.
		/// </summary>
		private void menuItem3_Click(object sender, System.EventArgs e)
		{
			string destfilename = ApplicationFolder + "\\level.txt";
			System.IO.File.Delete(destfilename);

			System.IO.FileStream fileOut = new System.IO.FileStream(destfilename, System.IO.FileMode.CreateNew, System.IO.FileAccess.Write);

			System.IO.StreamWriter writer = new System.IO.StreamWriter(fileOut);
			writer.Write(huidiglevel.ToString());

			writer.Flush();
			writer.Close();

		}

        private MenuItem menuItem1;
		private MenuItem menuItem2;
		private MenuItem menuItem3;
		private MenuItem menuItem4;
		private MenuItem menuItem5;
		private MenuItem menuItem6;
		private MenuItem menuItem7;
        /// <summary>
        /// Required designer variable.
        /// </summary>
		private System.Windows.Forms.Timer timer1;

		private void menuItem2_Click(object sender, System.EventArgs e)
		{
			// Toggles playField.frmabout and sets playField.resize, as the Resize handler also
			// does.
			if (playField.frmabout) { playField.frmabout = false; } else { playField.frmabout = true; }
            playField.resize = true;
		}

        private void TouchdownForm_Load(object sender, System.EventArgs e)
        {
        }

		/// <summary>
		/// Goto level 1 resets huidiglevel to 0, so newGame builds Level00.
		/// </summary>
		private void menuItem6_Click(object sender, System.EventArgs e)
		{
			huidiglevel = 0;
			newGame();
		}

		/// <summary>
		/// Returns to the intro: it switches to attract, builds a play field on the intro picture,
		/// and clears introloaded so the next tick rebuilds the intro level. It then runs a full
		/// init that reloads every resource and restarts music1.
		/// </summary>
		private void menuItem7_Click(object sender, System.EventArgs e)
		{
			state = GameStates.attract;
			initPlayField();
			introloaded = false;
			init();
		}

		private void textBox1_TextChanged(object sender, System.EventArgs e)
		{
		
		}

		/// <summary>
		/// The same ChangeMode(270) call as init and the Fullscreen item, without the maximize.
		/// </summary>
		private void menuItem8_Click(object sender, System.EventArgs e)
		{
            ScreenOrientation.ScreenMode ScreenMode1 = new ScreenOrientation.ScreenMode();
            ScreenMode1.ChangeMode(270);
		}
	}
}
