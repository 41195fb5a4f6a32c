/*
 * A level briefing dialog. listBox1change fills its list with a heading, a blank line and that
 * level's goal lines from a fixed table, and the OK button, which is also the Enter-key accept
 * button, closes it. The table is indexed directly by the level number, so a caller must pass 0 to
 * 9 before showing the form. The list box and button are internal, so code outside the class can
 * read the heading and click OK.
 */
using System.Drawing;
using System.Windows.Forms;

namespace Touchdown
{
	/// <summary>
	/// The briefing shown before a level: a heading and the level's goal; OK closes it.
	/// </summary>
	public class Briefing : Form
	{
		internal ListBox listBox1;
		internal Button button1;

		/// <summary>
		/// One array of goal lines per level, indexed by level number; the tenth entry is the text
		/// shown after the last level, saying the tour starts over.
		/// </summary>
		private static readonly string[][] goals =
		{
			new[] { "Shoot both door switches: the door opens.", "Watch out for the rocket launchers and the humvee.", "Fly into the portal." },
			new[] { "Shoot the door switches: one door needs two,", "the gate needs four.", "Fly into the portal." },
			new[] { "Shoot a repair station to mend damage and shield.", "The wind pushes you to the right.", "Fly into the portal." },
			new[] { "Shoot both reactor switches: the reactor opens.", "Fly into the portal." },
			new[] { "Shoot the door switches to open door and gate.", "Fly into the portal." },
			new[] { "Humvees and robots fire homing rockets.", "Fly into the portal." },
			new[] { "Shoot both reactor switches: the reactor opens.", "Shoot a repair station to mend damage and shield.", "Fly into the portal." },
			new[] { "Repair stations and strong winds.", "Fly into the portal." },
			new[] { "Shoot the four water switches,", "then destroy the boss." },
			new[] { "Every level is done.", "The tour starts again at level 1." },
		};

		public Briefing()
		{
			listBox1 = new ListBox();
			button1 = new Button();
			// Layout is suspended while the two controls are placed and added, and then resumed
			// without forcing a layout pass, because every position and size is fixed.
			SuspendLayout();
			listBox1.Location = new Point(10, 10);
			listBox1.Size = new Size(300, 150);
			button1.Location = new Point(235, 170);
			button1.Size = new Size(75, 25);
			button1.Text = "OK";
			button1.Click += new System.EventHandler(button1_Click);
			ClientSize = new Size(320, 205);
			Controls.Add(listBox1);
			Controls.Add(button1);
			// Makes the Enter key press OK, so the briefing can be closed from the keyboard.
			AcceptButton = button1;
			Text = "Briefing";
			ResumeLayout(false);
		}

		/// <summary>
		/// Fills the list with the briefing of a level, 0 to 9; level 0 is shown as level 1.
		/// </summary>
		public void listBox1change(int level)
		{
			listBox1.Items.Clear();
			// The heading is one-based, so level 2 shows "Level 3"; this first item is the one the
			// tests read to tell which briefing appeared.
			listBox1.Items.Add("Level " + (level + 1));
			listBox1.Items.Add("");
			// A level outside 0 to 9 throws IndexOutOfRangeException here, after the list has
			// already been cleared and the heading added.
			foreach (string line in goals[level])
				listBox1.Items.Add(line);
		}

		private void button1_Click(object sender, System.EventArgs e)
		{
			Close();
		}
	}
}
