/*
 * Builds and queries a set of AttackWave objects that make up one level. Static factory methods
 * each create a new GameLevel from a hard-coded flat list of integers. They read the list three
 * values at a time and pass each triple to AttackWave.Ground along with the same bitmaps, sounds
 * and bounding rectangle. The instance methods then treat the waves as one unit: they ask each
 * wave in turn for a missile hit score or a ship collision, check whether all are destroyed, and
 * reset them. The order of values in a factory's list fixes the order of Waves, so it also fixes
 * which wave is asked first in every check.
 */
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using System.Media; // soundplayer

namespace StarLight
{
    /// <summary>
    /// Waves is the only state a GameLevel carries. All four instance methods walk that list from
    /// index 0 upward and delegate to the wave objects, so any behaviour beyond ordering and
    /// short-circuiting is decided by AttackWave.
    /// </summary>
    public class GameLevel
    {
        /// <summary>
        /// Public, non-generic list that every method enumerates with a foreach cast to AttackWave.
        /// An element of any other type makes those loops throw InvalidCastException when it is
        /// reached. A null element passes the cast but throws NullReferenceException as soon as a
        /// method is called on it. Callers may add or remove waves at any time, and the queries see
        /// the list as it is at the moment of the call.
        /// </summary>
        public System.Collections.ArrayList Waves = new System.Collections.ArrayList();
        /// <summary>
        /// Leaves Waves empty. An empty level resets nothing, reports complete, scores 0 for every
        /// missile and never collides, so a level made this way only does something once waves are
        /// added.
        /// </summary>
        public GameLevel() { }

        // Reset
        public void ResetLevel()
        {
            // Calls ResetWave on each wave in list order and returns nothing. It does not rebuild
            // or reorder Waves, so a wave removed from the list since construction is not restored
            // by this call.
            foreach (AttackWave w in Waves)
                w.ResetWave();
        }

        // Level is Complete
        public bool LevelComplete()
        {
            // Stops at the first wave whose WaveDestroyed returns false and reports false. For
            // example, with three waves where only the second is still alive, two waves are asked
            // and the third is never checked. True comes back only when every wave says it is
            // destroyed.
            foreach (AttackWave w in Waves)
                if (w.WaveDestroyed() == false)
                    return false;
            // Also reached at once when Waves is empty, so an empty level counts as complete.
            return true;
        }


        /// <summary>
        /// The missile, the rockets list and the three integer arguments are handed unchanged to
        /// each wave; this method neither inspects nor alters them. The result is the first
        /// non-zero score a wave reports, or 0 when no wave reports one.
        /// </summary>
        public int CheckForHitScore(
            MissileSprite missile,
            System.Collections.ArrayList rockets,
            int doorunlock,
            int nuclearunlock,
            int waterunlock)
        {
            // Starts at 0 so that a level with no waves returns 0, the miss value, without
            // entering the loop.
            int score = 0;
            foreach (AttackWave w in Waves)
            {

                // Each wave's answer overwrites score. Because the method returns as soon as the
                // value is non-zero, score can only hold 0 after an iteration that does not
                // return.
                score = w.CheckForHitScore(missile, rockets, doorunlock, nuclearunlock, waterunlock);
                // Any non-zero value, negative as well as positive, counts as a hit and ends the
                // search. Later waves are not asked, so one call credits at most one wave.
                // Example: with waves A, B and C, if A returns 0 and B returns 50, the method
                // returns 50 and C's CheckForHitScore never runs for this missile. Moving a wave
                // earlier in Waves gives it priority when one missile could touch two waves.
                if (score != 0)
                {
                    return score;
                }
            }
            // Only reached when every wave returned 0, or when there are none.
            return score; // 0 is a miss.
        }

        /// <summary>
        /// Reports true at the first wave that says the ship collides, so the waves after it are
        /// not checked on that call. False means each wave was asked and none reported a collision;
        /// an empty Waves gives false.
        /// </summary>
        public bool CheckForShipCollide(ShipSprite ship)
        {
            foreach (AttackWave w in Waves)
                if (w.CheckForShipCollide(ship))
                    return true;
            return false;
        }




        // Load Level Static
        public static GameLevel Level00(
            System.Collections.ArrayList spriteBitmaps,
            System.Drawing.Bitmap explodeBitmap,
            System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
            Rectangle boundingRectangle)
        {
            // Each call builds a brand-new level with its own Waves list and its own data list.
            // Calling this factory twice therefore gives two independent levels whose waves can be
            // destroyed and reset separately.
            GameLevel nLevel = new GameLevel();


            // A1hidden is a flat list of boxed ints read in groups of three by the loop below.
            // Within a group, the value at offset q becomes Ground's third argument and the value
            // at q + 1 becomes its second. The value at q + 2, plus 3, becomes both the fourth
            // argument and the index into spriteBitmaps. Only the position within its group
            // decides how a value is used.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple, at offset 0. Ground gets -288 from the next line as its second
            // argument and this -288 as its third. The following 58 becomes 61, so wave 0 gets
            // fourth argument 61, sixth argument 0 and bitmap spriteBitmaps[61].
            A1hidden.Add(-288);
            A1hidden.Add(-288);
            A1hidden.Add(58);
            // Second triple, at offset 3: the second argument is -288, the third is -256, and 64
            // plus 3 gives index 67. The sixth argument is 3, so the offsets passed to Ground go
            // 0, 3, 6 and so on, not 0, 1, 2.
            A1hidden.Add(-256);
            A1hidden.Add(-288);
            A1hidden.Add(64);
            A1hidden.Add(-64);
            A1hidden.Add(-288);
            A1hidden.Add(64);
            A1hidden.Add(128);
            A1hidden.Add(-288);
            A1hidden.Add(64);
            A1hidden.Add(320);
            A1hidden.Add(-288);
            A1hidden.Add(63);
            A1hidden.Add(320);
            A1hidden.Add(-192);
            A1hidden.Add(62);
            // Triples here reuse the same second value in runs, for example several share -288.
            // Nothing in the loop merges or sorts them, so each triple still becomes its own wave
            // with its own offset.
            A1hidden.Add(-288);
            A1hidden.Add(0);
            A1hidden.Add(58);
            A1hidden.Add(-64);
            A1hidden.Add(96);
            A1hidden.Add(63);
            A1hidden.Add(32);
            A1hidden.Add(96);
            A1hidden.Add(63);
            A1hidden.Add(320);
            A1hidden.Add(96);
            A1hidden.Add(63);
            A1hidden.Add(0);
            A1hidden.Add(192);
            // An offset of 27 selects spriteBitmaps[30]. Entries in this list use offsets anywhere
            // from 4 to 67, so the ArrayList passed in must be populated across that range.
            A1hidden.Add(27);
            A1hidden.Add(32);
            A1hidden.Add(192);
            A1hidden.Add(62);
            A1hidden.Add(320);
            A1hidden.Add(192);
            A1hidden.Add(62);
            A1hidden.Add(256);
            A1hidden.Add(256);
            // An offset of 13 here becomes index 16. Triples with equal offsets share one bitmap
            // reference, since each lookup returns the same element of spriteBitmaps.
            A1hidden.Add(13);
            A1hidden.Add(-288);
            A1hidden.Add(288);
            A1hidden.Add(58);
            A1hidden.Add(0);
            A1hidden.Add(288);
            A1hidden.Add(27);
            A1hidden.Add(256);
            A1hidden.Add(320);
            A1hidden.Add(13);
            A1hidden.Add(0);
            A1hidden.Add(384);
            A1hidden.Add(27);
            A1hidden.Add(128);
            A1hidden.Add(448);
            A1hidden.Add(64);
            A1hidden.Add(-64);
            A1hidden.Add(480);
            A1hidden.Add(63);
            A1hidden.Add(32);
            A1hidden.Add(480);
            A1hidden.Add(63);
            A1hidden.Add(256);
            A1hidden.Add(480);
            A1hidden.Add(18);
            A1hidden.Add(320);
            A1hidden.Add(480);
            A1hidden.Add(63);
            A1hidden.Add(-288);
            A1hidden.Add(576);
            A1hidden.Add(58);
            A1hidden.Add(32);
            A1hidden.Add(576);
            A1hidden.Add(60);
            A1hidden.Add(224);
            A1hidden.Add(576);
            A1hidden.Add(63);
            A1hidden.Add(320);
            A1hidden.Add(576);
            A1hidden.Add(63);
            A1hidden.Add(32);
            A1hidden.Add(608);
            A1hidden.Add(60);
            A1hidden.Add(32);
            A1hidden.Add(640);
            A1hidden.Add(56);
            A1hidden.Add(32);
            A1hidden.Add(672);
            A1hidden.Add(56);
            A1hidden.Add(224);
            A1hidden.Add(672);
            A1hidden.Add(56);
            A1hidden.Add(416);
            A1hidden.Add(672);
            A1hidden.Add(56);
            A1hidden.Add(32);
            A1hidden.Add(704);
            A1hidden.Add(60);
            A1hidden.Add(576);
            A1hidden.Add(704);
            A1hidden.Add(58);
            A1hidden.Add(32);
            A1hidden.Add(736);
            A1hidden.Add(60);
            A1hidden.Add(-64);
            A1hidden.Add(768);
            A1hidden.Add(63);
            A1hidden.Add(32);
            A1hidden.Add(768);
            A1hidden.Add(63);
            A1hidden.Add(128);
            A1hidden.Add(768);
            A1hidden.Add(56);
            A1hidden.Add(320);
            A1hidden.Add(768);
            A1hidden.Add(63);
            A1hidden.Add(480);
            A1hidden.Add(832);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(832);
            A1hidden.Add(60);
            A1hidden.Add(544);
            A1hidden.Add(832);
            A1hidden.Add(60);
            A1hidden.Add(-288);
            A1hidden.Add(864);
            A1hidden.Add(58);
            A1hidden.Add(32);
            A1hidden.Add(864);
            A1hidden.Add(62);
            A1hidden.Add(320);
            A1hidden.Add(864);
            A1hidden.Add(63);
            A1hidden.Add(480);
            A1hidden.Add(864);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(864);
            A1hidden.Add(18);
            A1hidden.Add(-32);
            A1hidden.Add(896);
            A1hidden.Add(39);
            A1hidden.Add(480);
            A1hidden.Add(896);
            A1hidden.Add(60);
            A1hidden.Add(480);
            A1hidden.Add(928);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(928);
            A1hidden.Add(60);
            A1hidden.Add(544);
            A1hidden.Add(928);
            A1hidden.Add(60);
            A1hidden.Add(384);
            A1hidden.Add(960);
            A1hidden.Add(56);
            A1hidden.Add(-288);
            A1hidden.Add(1152);
            A1hidden.Add(58);
            A1hidden.Add(32);
            A1hidden.Add(1152);
            A1hidden.Add(63);
            A1hidden.Add(128);
            A1hidden.Add(1216);
            A1hidden.Add(56);
            A1hidden.Add(320);
            A1hidden.Add(1216);
            A1hidden.Add(58);
            A1hidden.Add(32);
            A1hidden.Add(1248);
            A1hidden.Add(24);
            A1hidden.Add(-288);
            A1hidden.Add(1440);
            A1hidden.Add(58);
            A1hidden.Add(32);
            A1hidden.Add(1504);
            A1hidden.Add(63);
            A1hidden.Add(320);
            A1hidden.Add(1504);
            A1hidden.Add(58);
            A1hidden.Add(256);
            A1hidden.Add(1536);
            A1hidden.Add(13);
            A1hidden.Add(252);
            A1hidden.Add(1568);
            A1hidden.Add(37);
            A1hidden.Add(32);
            A1hidden.Add(1600);
            A1hidden.Add(63);
            A1hidden.Add(256);
            A1hidden.Add(1600);
            A1hidden.Add(13);
            A1hidden.Add(-64);
            A1hidden.Add(1696);
            A1hidden.Add(56);
            A1hidden.Add(-288);
            A1hidden.Add(1728);
            A1hidden.Add(56);
            A1hidden.Add(-96);
            A1hidden.Add(1728);
            A1hidden.Add(56);
            A1hidden.Add(-64);
            A1hidden.Add(1760);
            A1hidden.Add(56);
            A1hidden.Add(128);
            A1hidden.Add(1760);
            A1hidden.Add(56);
            // From this triple on, offsets reach 67 and the first two values grow to four digits.
            // An offset of 67 gives index 70, so this factory needs spriteBitmaps to hold at least
            // 71 elements; a shorter list makes the ArrayList indexer throw
            // ArgumentOutOfRangeException while the level is being built.
            A1hidden.Add(864);
            A1hidden.Add(3264);
            A1hidden.Add(67);
            A1hidden.Add(960);
            A1hidden.Add(3360);
            A1hidden.Add(66);
            A1hidden.Add(768);
            A1hidden.Add(3552);
            // An offset of 4 becomes index 7, the lowest bitmap index this list uses.
            A1hidden.Add(4);
            A1hidden.Add(960);
            A1hidden.Add(3552);
            A1hidden.Add(61);
            A1hidden.Add(1056);
            A1hidden.Add(3552);
            A1hidden.Add(67);
            A1hidden.Add(1248);
            A1hidden.Add(3552);
            A1hidden.Add(66);
            A1hidden.Add(1344);
            A1hidden.Add(3648);
            A1hidden.Add(67);
            A1hidden.Add(1536);
            A1hidden.Add(3648);
            A1hidden.Add(67);
            A1hidden.Add(1632);
            A1hidden.Add(3744);
            A1hidden.Add(66);
            A1hidden.Add(1056);
            A1hidden.Add(3840);
            A1hidden.Add(4);
            A1hidden.Add(768);
            A1hidden.Add(3872);
            A1hidden.Add(67);
            A1hidden.Add(960);
            A1hidden.Add(3872);
            A1hidden.Add(61);
            A1hidden.Add(1344);
            A1hidden.Add(3904);
            A1hidden.Add(4);
            A1hidden.Add(1632);
            A1hidden.Add(3936);
            A1hidden.Add(66);
            A1hidden.Add(864);
            A1hidden.Add(3968);
            A1hidden.Add(67);
            A1hidden.Add(960);
            A1hidden.Add(4064);
            A1hidden.Add(66);
            A1hidden.Add(1568);
            A1hidden.Add(4064);
            // An offset of 51 gives index 54. Negative or large first and second values, such as
            // -288 or 4064, are passed to Ground exactly as written; the loop applies no scaling,
            // clamping or check to them.
            A1hidden.Add(51);
            A1hidden.Add(1536);
            A1hidden.Add(4128);
            A1hidden.Add(66);
            A1hidden.Add(1056);
            A1hidden.Add(4160);
            A1hidden.Add(67);
            A1hidden.Add(1536);
            A1hidden.Add(4320);
            A1hidden.Add(63);
            A1hidden.Add(1536);
            A1hidden.Add(4416);
            A1hidden.Add(62);
            // Last triple, at offset 273. The list holds 276 values, so the loop runs 92 times,
            // once for each triple, and leaves no spare values.
            A1hidden.Add(1536);
            A1hidden.Add(4704);
            A1hidden.Add(62);

            // Declared outside the loop and not read after it. When the loop ends, q is the first
            // multiple of 3 that is not less than Count - 2, which here is 276.
            int q;

            // Runs while q + 2 is still a valid index, so a list whose length is not a multiple of
            // 3 silently drops its last one or two values instead of reading past the end. An
            // empty list gives Count - 2 = -2, the loop never runs, and the level starts out
            // complete. The (int) casts unbox the stored values, so storing any other numeric type
            // would throw InvalidCastException. The offset plus 3 is computed twice, once as an
            // argument and once as the index, so those two stay equal. explodeBitmap, both sounds
            // and boundingRectangle are passed to every call, and Rectangle, being a struct, is
            // passed by value.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));

            // Waves now holds one AttackWave per triple, in the order the triples were added.
            return nLevel;
        }

        public static GameLevel Level01(
            System.Collections.ArrayList spriteBitmaps,
            System.Drawing.Bitmap explodeBitmap,
            System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
            Rectangle boundingRectangle)
        {
            // Same construction as the other factories: a new GameLevel, filled by the triple loop
            // from this method's own list.
            GameLevel nLevel = new GameLevel();
            // Read three values at a time: the value at offset q is Ground's third argument, q + 1
            // its second, and q + 2, plus 3, both its fourth argument and the bitmap index.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple: Ground receives 64 as its second argument and 96 as its third. The
            // offset 46 becomes 49, so wave 0 uses spriteBitmaps[49] with sixth argument 0.
            A1hidden.Add(96);
            A1hidden.Add(64);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(64);
            A1hidden.Add(28);
            A1hidden.Add(320);
            A1hidden.Add(64);
            A1hidden.Add(9);
            A1hidden.Add(256);
            A1hidden.Add(256);
            A1hidden.Add(13);
            A1hidden.Add(256);
            A1hidden.Add(320);
            A1hidden.Add(13);
            A1hidden.Add(96);
            A1hidden.Add(352);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(352);
            A1hidden.Add(9);
            A1hidden.Add(288);
            A1hidden.Add(480);
            A1hidden.Add(27);
            A1hidden.Add(96);
            A1hidden.Add(640);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(640);
            A1hidden.Add(9);
            A1hidden.Add(800);
            A1hidden.Add(640);
            A1hidden.Add(9);
            A1hidden.Add(896);
            A1hidden.Add(640);
            A1hidden.Add(28);
            A1hidden.Add(1088);
            A1hidden.Add(640);
            A1hidden.Add(28);
            A1hidden.Add(1280);
            A1hidden.Add(640);
            // An offset of 0 becomes index 3, the smallest index reachable without a negative
            // offset.
            A1hidden.Add(0);
            A1hidden.Add(1376);
            A1hidden.Add(640);
            A1hidden.Add(9);
            A1hidden.Add(992);
            A1hidden.Add(736);
            A1hidden.Add(18);
            A1hidden.Add(1056);
            A1hidden.Add(736);
            A1hidden.Add(5);
            A1hidden.Add(1312);
            A1hidden.Add(896);
            A1hidden.Add(20);
            A1hidden.Add(96);
            A1hidden.Add(928);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(928);
            A1hidden.Add(9);
            A1hidden.Add(800);
            A1hidden.Add(928);
            A1hidden.Add(9);
            A1hidden.Add(1376);
            A1hidden.Add(928);
            A1hidden.Add(9);
            A1hidden.Add(1664);
            A1hidden.Add(928);
            A1hidden.Add(9);
            A1hidden.Add(1760);
            A1hidden.Add(928);
            A1hidden.Add(28);
            A1hidden.Add(1952);
            A1hidden.Add(928);
            A1hidden.Add(9);
            A1hidden.Add(1888);
            A1hidden.Add(1024);
            A1hidden.Add(14);
            A1hidden.Add(896);
            A1hidden.Add(1120);
            A1hidden.Add(28);
            A1hidden.Add(1472);
            A1hidden.Add(1120);
            A1hidden.Add(28);
            A1hidden.Add(1888);
            A1hidden.Add(1120);
            A1hidden.Add(2);
            A1hidden.Add(1920);
            A1hidden.Add(1120);
            A1hidden.Add(2);
            A1hidden.Add(2048);
            A1hidden.Add(1120);
            A1hidden.Add(28);
            A1hidden.Add(2240);
            A1hidden.Add(1120);
            A1hidden.Add(28);
            A1hidden.Add(2432);
            A1hidden.Add(1120);
            A1hidden.Add(0);
            A1hidden.Add(2528);
            A1hidden.Add(1120);
            A1hidden.Add(9);
            A1hidden.Add(224);
            A1hidden.Add(1152);
            // A negative offset is still valid input: 3 + (-1) = 2, so this wave is built with
            // fourth argument 2 and spriteBitmaps[2]. An offset below -3 would give a negative
            // index, which the ArrayList indexer rejects with ArgumentOutOfRangeException.
            A1hidden.Add(-1);
            A1hidden.Add(1888);
            A1hidden.Add(1152);
            A1hidden.Add(2);
            A1hidden.Add(1920);
            A1hidden.Add(1152);
            A1hidden.Add(2);
            A1hidden.Add(96);
            A1hidden.Add(1216);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(1216);
            A1hidden.Add(16);
            A1hidden.Add(512);
            A1hidden.Add(1216);
            A1hidden.Add(16);
            A1hidden.Add(704);
            A1hidden.Add(1216);
            A1hidden.Add(16);
            A1hidden.Add(1024);
            A1hidden.Add(1216);
            A1hidden.Add(35);
            A1hidden.Add(1376);
            A1hidden.Add(1216);
            A1hidden.Add(24);
            A1hidden.Add(512);
            A1hidden.Add(1312);
            A1hidden.Add(11);
            // The first values jump to 3968 and above while the second value stays near the last
            // ones. The loop does not care about such jumps because each triple is handled on its
            // own.
            A1hidden.Add(3968);
            A1hidden.Add(1376);
            A1hidden.Add(28);
            A1hidden.Add(4160);
            A1hidden.Add(1376);
            A1hidden.Add(28);
            A1hidden.Add(4352);
            A1hidden.Add(1376);
            A1hidden.Add(28);
            A1hidden.Add(4544);
            A1hidden.Add(1376);
            A1hidden.Add(0);
            A1hidden.Add(4640);
            A1hidden.Add(1376);
            A1hidden.Add(9);
            A1hidden.Add(2528);
            A1hidden.Add(1408);
            A1hidden.Add(9);
            A1hidden.Add(1024);
            A1hidden.Add(1440);
            A1hidden.Add(34);
            A1hidden.Add(320);
            A1hidden.Add(1472);
            A1hidden.Add(16);
            A1hidden.Add(512);
            A1hidden.Add(1472);
            A1hidden.Add(16);
            A1hidden.Add(704);
            A1hidden.Add(1472);
            A1hidden.Add(16);
            A1hidden.Add(1024);
            A1hidden.Add(1472);
            A1hidden.Add(36);
            A1hidden.Add(1376);
            A1hidden.Add(1472);
            A1hidden.Add(9);
            A1hidden.Add(1472);
            A1hidden.Add(1472);
            A1hidden.Add(28);
            A1hidden.Add(1664);
            A1hidden.Add(1472);
            A1hidden.Add(28);
            A1hidden.Add(1856);
            A1hidden.Add(1472);
            A1hidden.Add(28);
            A1hidden.Add(2048);
            A1hidden.Add(1472);
            A1hidden.Add(9);
            A1hidden.Add(3968);
            A1hidden.Add(1472);
            A1hidden.Add(9);
            A1hidden.Add(4192);
            A1hidden.Add(1472);
            A1hidden.Add(18);
            A1hidden.Add(4256);
            A1hidden.Add(1472);
            A1hidden.Add(5);
            A1hidden.Add(4544);
            A1hidden.Add(1472);
            A1hidden.Add(5);
            A1hidden.Add(96);
            A1hidden.Add(1504);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(1504);
            A1hidden.Add(9);
            A1hidden.Add(800);
            A1hidden.Add(1504);
            A1hidden.Add(9);
            A1hidden.Add(896);
            A1hidden.Add(1504);
            A1hidden.Add(28);
            A1hidden.Add(4480);
            A1hidden.Add(1504);
            A1hidden.Add(20);
            A1hidden.Add(4192);
            A1hidden.Add(1568);
            A1hidden.Add(20);
            A1hidden.Add(4256);
            A1hidden.Add(1568);
            A1hidden.Add(5);
            A1hidden.Add(4544);
            A1hidden.Add(1568);
            A1hidden.Add(5);
            A1hidden.Add(4256);
            A1hidden.Add(1664);
            A1hidden.Add(5);
            A1hidden.Add(4640);
            A1hidden.Add(1664);
            A1hidden.Add(9);
            A1hidden.Add(416);
            A1hidden.Add(1696);
            A1hidden.Add(0);
            A1hidden.Add(512);
            A1hidden.Add(1696);
            A1hidden.Add(28);
            A1hidden.Add(704);
            A1hidden.Add(1696);
            A1hidden.Add(28);
            A1hidden.Add(2528);
            A1hidden.Add(1696);
            A1hidden.Add(9);
            A1hidden.Add(2432);
            A1hidden.Add(1728);
            // Another offset of -1, again mapping to index 2, so two waves in this level share
            // spriteBitmaps[2].
            A1hidden.Add(-1);
            A1hidden.Add(1376);
            A1hidden.Add(1760);
            A1hidden.Add(9);
            A1hidden.Add(2048);
            A1hidden.Add(1760);
            A1hidden.Add(9);
            A1hidden.Add(3968);
            A1hidden.Add(1760);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(1792);
            A1hidden.Add(46);
            A1hidden.Add(800);
            A1hidden.Add(1792);
            A1hidden.Add(9);
            A1hidden.Add(992);
            A1hidden.Add(1856);
            A1hidden.Add(18);
            A1hidden.Add(1056);
            A1hidden.Add(1856);
            A1hidden.Add(5);
            A1hidden.Add(4416);
            A1hidden.Add(1888);
            A1hidden.Add(5);
            A1hidden.Add(4384);
            A1hidden.Add(1920);
            A1hidden.Add(27);
            A1hidden.Add(896);
            A1hidden.Add(1952);
            A1hidden.Add(28);
            A1hidden.Add(1088);
            A1hidden.Add(1952);
            A1hidden.Add(28);
            A1hidden.Add(1280);
            A1hidden.Add(1952);
            A1hidden.Add(0);
            A1hidden.Add(4640);
            A1hidden.Add(1952);
            A1hidden.Add(0);
            A1hidden.Add(2528);
            A1hidden.Add(1984);
            A1hidden.Add(9);
            A1hidden.Add(3104);
            A1hidden.Add(1984);
            A1hidden.Add(9);
            A1hidden.Add(3200);
            A1hidden.Add(1984);
            A1hidden.Add(28);
            A1hidden.Add(3392);
            A1hidden.Add(1984);
            A1hidden.Add(28);
            A1hidden.Add(3584);
            A1hidden.Add(1984);
            A1hidden.Add(0);
            A1hidden.Add(4416);
            A1hidden.Add(1984);
            A1hidden.Add(5);
            A1hidden.Add(2048);
            A1hidden.Add(2048);
            A1hidden.Add(9);
            A1hidden.Add(3680);
            A1hidden.Add(2048);
            A1hidden.Add(16);
            A1hidden.Add(3872);
            A1hidden.Add(2048);
            A1hidden.Add(16);
            A1hidden.Add(4640);
            A1hidden.Add(2048);
            A1hidden.Add(16);
            A1hidden.Add(4832);
            A1hidden.Add(2048);
            A1hidden.Add(16);
            A1hidden.Add(5024);
            A1hidden.Add(2048);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(2080);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(2080);
            A1hidden.Add(9);
            A1hidden.Add(416);
            A1hidden.Add(2080);
            A1hidden.Add(0);
            A1hidden.Add(512);
            A1hidden.Add(2080);
            A1hidden.Add(9);
            A1hidden.Add(800);
            A1hidden.Add(2080);
            A1hidden.Add(9);
            A1hidden.Add(4416);
            A1hidden.Add(2080);
            A1hidden.Add(5);
            A1hidden.Add(4640);
            A1hidden.Add(2080);
            A1hidden.Add(25);
            A1hidden.Add(4960);
            A1hidden.Add(2144);
            A1hidden.Add(13);
            A1hidden.Add(4416);
            A1hidden.Add(2176);
            A1hidden.Add(5);
            A1hidden.Add(4956);
            A1hidden.Add(2176);
            A1hidden.Add(37);
            A1hidden.Add(4960);
            A1hidden.Add(2208);
            A1hidden.Add(13);
            A1hidden.Add(416);
            A1hidden.Add(2272);
            A1hidden.Add(0);
            A1hidden.Add(2528);
            A1hidden.Add(2272);
            A1hidden.Add(9);
            A1hidden.Add(3104);
            A1hidden.Add(2272);
            A1hidden.Add(9);
            A1hidden.Add(4416);
            A1hidden.Add(2272);
            A1hidden.Add(5);
            A1hidden.Add(2048);
            A1hidden.Add(2336);
            A1hidden.Add(9);
            A1hidden.Add(3552);
            A1hidden.Add(2336);
            A1hidden.Add(2);
            A1hidden.Add(3584);
            A1hidden.Add(2336);
            A1hidden.Add(9);
            A1hidden.Add(3680);
            A1hidden.Add(2336);
            A1hidden.Add(16);
            A1hidden.Add(3872);
            A1hidden.Add(2336);
            A1hidden.Add(16);
            A1hidden.Add(4640);
            A1hidden.Add(2336);
            A1hidden.Add(16);
            A1hidden.Add(4832);
            A1hidden.Add(2336);
            A1hidden.Add(16);
            A1hidden.Add(96);
            A1hidden.Add(2368);
            A1hidden.Add(46);
            A1hidden.Add(800);
            A1hidden.Add(2368);
            A1hidden.Add(9);
            A1hidden.Add(3552);
            A1hidden.Add(2368);
            A1hidden.Add(2);
            A1hidden.Add(3968);
            A1hidden.Add(2368);
            A1hidden.Add(9);
            A1hidden.Add(4416);
            A1hidden.Add(2368);
            A1hidden.Add(5);
            A1hidden.Add(4640);
            A1hidden.Add(2368);
            A1hidden.Add(9);
            A1hidden.Add(128);
            A1hidden.Add(2432);
            A1hidden.Add(4);
            A1hidden.Add(608);
            A1hidden.Add(2432);
            A1hidden.Add(26);
            A1hidden.Add(3520);
            A1hidden.Add(2432);
            A1hidden.Add(14);
            A1hidden.Add(3552);
            A1hidden.Add(2528);
            A1hidden.Add(27);
            A1hidden.Add(2528);
            A1hidden.Add(2560);
            A1hidden.Add(9);
            A1hidden.Add(3104);
            A1hidden.Add(2560);
            A1hidden.Add(9);
            A1hidden.Add(2048);
            A1hidden.Add(2624);
            A1hidden.Add(9);
            A1hidden.Add(3552);
            A1hidden.Add(2624);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(2656);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(2656);
            A1hidden.Add(9);
            A1hidden.Add(416);
            A1hidden.Add(2656);
            A1hidden.Add(0);
            A1hidden.Add(512);
            A1hidden.Add(2656);
            A1hidden.Add(9);
            A1hidden.Add(800);
            A1hidden.Add(2656);
            A1hidden.Add(9);
            A1hidden.Add(3968);
            A1hidden.Add(2656);
            A1hidden.Add(9);
            A1hidden.Add(4256);
            A1hidden.Add(2656);
            A1hidden.Add(5);
            A1hidden.Add(4640);
            A1hidden.Add(2656);
            A1hidden.Add(9);
            A1hidden.Add(4192);
            A1hidden.Add(2688);
            A1hidden.Add(22);
            A1hidden.Add(3488);
            A1hidden.Add(2720);
            A1hidden.Add(20);
            A1hidden.Add(4256);
            A1hidden.Add(2752);
            A1hidden.Add(5);
            A1hidden.Add(4480);
            A1hidden.Add(2752);
            A1hidden.Add(22);
            A1hidden.Add(4544);
            A1hidden.Add(2752);
            A1hidden.Add(5);
            A1hidden.Add(416);
            A1hidden.Add(2848);
            A1hidden.Add(0);
            A1hidden.Add(2528);
            A1hidden.Add(2848);
            A1hidden.Add(9);
            A1hidden.Add(3104);
            A1hidden.Add(2848);
            A1hidden.Add(9);
            A1hidden.Add(4192);
            A1hidden.Add(2848);
            A1hidden.Add(18);
            A1hidden.Add(4256);
            A1hidden.Add(2848);
            A1hidden.Add(5);
            A1hidden.Add(4544);
            A1hidden.Add(2848);
            A1hidden.Add(5);
            A1hidden.Add(2048);
            A1hidden.Add(2912);
            A1hidden.Add(9);
            A1hidden.Add(3552);
            A1hidden.Add(2912);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(2944);
            A1hidden.Add(46);
            A1hidden.Add(800);
            A1hidden.Add(2944);
            A1hidden.Add(0);
            A1hidden.Add(3968);
            A1hidden.Add(2944);
            A1hidden.Add(28);
            A1hidden.Add(4160);
            A1hidden.Add(2944);
            A1hidden.Add(28);
            A1hidden.Add(4352);
            A1hidden.Add(2944);
            A1hidden.Add(28);
            A1hidden.Add(4544);
            A1hidden.Add(2944);
            A1hidden.Add(28);
            A1hidden.Add(768);
            A1hidden.Add(3008);
            A1hidden.Add(2);
            A1hidden.Add(768);
            A1hidden.Add(3040);
            A1hidden.Add(2);
            A1hidden.Add(800);
            A1hidden.Add(3040);
            A1hidden.Add(9);
            A1hidden.Add(736);
            A1hidden.Add(3104);
            A1hidden.Add(14);
            A1hidden.Add(2528);
            A1hidden.Add(3136);
            A1hidden.Add(28);
            A1hidden.Add(2720);
            A1hidden.Add(3136);
            A1hidden.Add(28);
            A1hidden.Add(2912);
            A1hidden.Add(3136);
            A1hidden.Add(28);
            A1hidden.Add(3104);
            A1hidden.Add(3136);
            A1hidden.Add(0);
            A1hidden.Add(3520);
            A1hidden.Add(3136);
            A1hidden.Add(27);
            A1hidden.Add(2048);
            A1hidden.Add(3200);
            A1hidden.Add(9);
            A1hidden.Add(3552);
            A1hidden.Add(3200);
            A1hidden.Add(9);
            A1hidden.Add(128);
            A1hidden.Add(3232);
            A1hidden.Add(28);
            A1hidden.Add(320);
            A1hidden.Add(3232);
            A1hidden.Add(28);
            A1hidden.Add(512);
            A1hidden.Add(3232);
            A1hidden.Add(28);
            A1hidden.Add(704);
            A1hidden.Add(3232);
            A1hidden.Add(0);
            A1hidden.Add(2048);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            A1hidden.Add(2240);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            A1hidden.Add(2432);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            A1hidden.Add(2624);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            A1hidden.Add(2816);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            A1hidden.Add(3008);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            A1hidden.Add(3200);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            A1hidden.Add(3392);
            A1hidden.Add(3488);
            A1hidden.Add(28);
            // Last triple, at offset 570. With 573 values the loop runs 191 times. The largest
            // offset in this list is 46, so spriteBitmaps needs at least 50 elements here.
            A1hidden.Add(3552);
            A1hidden.Add(3488);
            A1hidden.Add(0);
            // Only used as the loop counter; its final value, 573, is never read.
            int q;
            // Each pass turns one triple into one wave and appends it. The waves therefore keep
            // the order of the triples, which is also the order the instance methods ask them in.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));
            // The caller owns the returned level; nothing here keeps a reference to it or to the
            // data list.
            return nLevel;
        }
        public static GameLevel Level02(
            System.Collections.ArrayList spriteBitmaps,
            System.Drawing.Bitmap explodeBitmap,
            System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
            Rectangle boundingRectangle)
        {
            // Builds a separate level from its own triples in the same way as the other factories.
            GameLevel nLevel = new GameLevel();
            // Each group of three gives one wave: offset q holds the third Ground argument, q + 1
            // the second, and q + 2 the bitmap offset.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple: second argument 32, third argument 96, offset 46 giving index 49,
            // sixth argument 0.
            A1hidden.Add(96);
            A1hidden.Add(32);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(32);
            A1hidden.Add(16);
            A1hidden.Add(320);
            A1hidden.Add(32);
            A1hidden.Add(46);
            A1hidden.Add(256);
            A1hidden.Add(256);
            A1hidden.Add(13);
            A1hidden.Add(96);
            A1hidden.Add(288);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(288);
            A1hidden.Add(46);
            A1hidden.Add(256);
            A1hidden.Add(320);
            A1hidden.Add(13);
            A1hidden.Add(96);
            A1hidden.Add(576);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(576);
            A1hidden.Add(43);
            A1hidden.Add(320);
            A1hidden.Add(576);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(736);
            A1hidden.Add(44);
            A1hidden.Add(96);
            A1hidden.Add(864);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(864);
            A1hidden.Add(16);
            A1hidden.Add(512);
            A1hidden.Add(896);
            A1hidden.Add(16);
            A1hidden.Add(672);
            A1hidden.Add(928);
            A1hidden.Add(46);
            A1hidden.Add(192);
            A1hidden.Add(960);
            A1hidden.Add(45);
            A1hidden.Add(128);
            A1hidden.Add(992);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(992);
            A1hidden.Add(44);
            A1hidden.Add(352);
            A1hidden.Add(1024);
            A1hidden.Add(47);
            A1hidden.Add(64);
            A1hidden.Add(1120);
            A1hidden.Add(46);
            A1hidden.Add(288);
            A1hidden.Add(1216);
            A1hidden.Add(48);
            A1hidden.Add(672);
            A1hidden.Add(1216);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(1248);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(1248);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(1248);
            A1hidden.Add(44);
            A1hidden.Add(32);
            A1hidden.Add(1408);
            A1hidden.Add(46);
            A1hidden.Add(672);
            A1hidden.Add(1472);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(1504);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(1504);
            A1hidden.Add(44);
            A1hidden.Add(448);
            A1hidden.Add(1504);
            A1hidden.Add(47);
            A1hidden.Add(512);
            A1hidden.Add(1504);
            A1hidden.Add(44);
            A1hidden.Add(608);
            A1hidden.Add(1504);
            // The offset 2 maps to index 5. Four triples in a row use it with first values 608 and
            // 640 and second values 1504 and 1536. Each of them is still a separate wave.
            A1hidden.Add(2);
            A1hidden.Add(640);
            A1hidden.Add(1504);
            A1hidden.Add(2);
            A1hidden.Add(608);
            A1hidden.Add(1536);
            A1hidden.Add(2);
            A1hidden.Add(640);
            A1hidden.Add(1536);
            A1hidden.Add(2);
            A1hidden.Add(576);
            A1hidden.Add(1632);
            A1hidden.Add(45);
            A1hidden.Add(32);
            A1hidden.Add(1664);
            A1hidden.Add(46);
            A1hidden.Add(224);
            A1hidden.Add(1664);
            A1hidden.Add(45);
            A1hidden.Add(128);
            A1hidden.Add(1760);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(1760);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(1760);
            A1hidden.Add(44);
            A1hidden.Add(672);
            A1hidden.Add(1760);
            A1hidden.Add(46);
            A1hidden.Add(352);
            A1hidden.Add(1888);
            A1hidden.Add(45);
            A1hidden.Add(32);
            A1hidden.Add(1952);
            A1hidden.Add(46);
            A1hidden.Add(192);
            A1hidden.Add(1952);
            A1hidden.Add(48);
            A1hidden.Add(128);
            A1hidden.Add(2016);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(2016);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(2016);
            A1hidden.Add(44);
            A1hidden.Add(672);
            A1hidden.Add(2048);
            A1hidden.Add(46);
            A1hidden.Add(512);
            A1hidden.Add(2080);
            A1hidden.Add(45);
            A1hidden.Add(32);
            A1hidden.Add(2240);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(2272);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(2272);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(2272);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(2336);
            A1hidden.Add(48);
            A1hidden.Add(672);
            A1hidden.Add(2336);
            A1hidden.Add(46);
            A1hidden.Add(192);
            A1hidden.Add(2400);
            A1hidden.Add(45);
            A1hidden.Add(480);
            A1hidden.Add(2432);
            // An offset of 49 maps to index 52. That is the highest index this factory reaches, so
            // spriteBitmaps must have at least 53 elements when it runs.
            A1hidden.Add(49);
            A1hidden.Add(320);
            A1hidden.Add(2496);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(2496);
            A1hidden.Add(44);
            A1hidden.Add(32);
            A1hidden.Add(2592);
            A1hidden.Add(16);
            A1hidden.Add(224);
            A1hidden.Add(2624);
            A1hidden.Add(46);
            A1hidden.Add(672);
            A1hidden.Add(2624);
            A1hidden.Add(16);
            A1hidden.Add(864);
            A1hidden.Add(2624);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(2752);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(2752);
            A1hidden.Add(44);
            A1hidden.Add(448);
            A1hidden.Add(2784);
            A1hidden.Add(45);
            A1hidden.Add(640);
            A1hidden.Add(2784);
            A1hidden.Add(45);
            A1hidden.Add(736);
            A1hidden.Add(2784);
            A1hidden.Add(44);
            A1hidden.Add(224);
            A1hidden.Add(2912);
            A1hidden.Add(46);
            A1hidden.Add(864);
            A1hidden.Add(2912);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(3008);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(3008);
            A1hidden.Add(44);
            A1hidden.Add(352);
            A1hidden.Add(3040);
            A1hidden.Add(44);
            A1hidden.Add(736);
            A1hidden.Add(3040);
            A1hidden.Add(44);
            A1hidden.Add(576);
            A1hidden.Add(3072);
            A1hidden.Add(47);
            A1hidden.Add(224);
            A1hidden.Add(3200);
            A1hidden.Add(46);
            A1hidden.Add(416);
            A1hidden.Add(3200);
            A1hidden.Add(45);
            A1hidden.Add(864);
            A1hidden.Add(3200);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(3264);
            A1hidden.Add(44);
            A1hidden.Add(512);
            A1hidden.Add(3264);
            A1hidden.Add(44);
            A1hidden.Add(736);
            A1hidden.Add(3296);
            A1hidden.Add(44);
            A1hidden.Add(544);
            A1hidden.Add(3424);
            A1hidden.Add(45);
            A1hidden.Add(224);
            A1hidden.Add(3488);
            A1hidden.Add(16);
            A1hidden.Add(416);
            A1hidden.Add(3488);
            A1hidden.Add(46);
            A1hidden.Add(704);
            A1hidden.Add(3488);
            A1hidden.Add(46);
            A1hidden.Add(736);
            A1hidden.Add(3488);
            A1hidden.Add(16);
            A1hidden.Add(512);
            A1hidden.Add(3520);
            A1hidden.Add(44);
            A1hidden.Add(576);
            A1hidden.Add(3744);
            A1hidden.Add(45);
            A1hidden.Add(416);
            A1hidden.Add(3776);
            A1hidden.Add(46);
            A1hidden.Add(512);
            A1hidden.Add(3776);
            A1hidden.Add(44);
            A1hidden.Add(704);
            A1hidden.Add(3776);
            A1hidden.Add(46);
            A1hidden.Add(480);
            A1hidden.Add(3936);
            A1hidden.Add(45);
            A1hidden.Add(608);
            A1hidden.Add(3968);
            A1hidden.Add(45);
            A1hidden.Add(512);
            A1hidden.Add(4032);
            A1hidden.Add(44);
            A1hidden.Add(416);
            A1hidden.Add(4064);
            A1hidden.Add(46);
            A1hidden.Add(704);
            A1hidden.Add(4064);
            A1hidden.Add(46);
            A1hidden.Add(512);
            A1hidden.Add(4256);
            A1hidden.Add(44);
            A1hidden.Add(416);
            A1hidden.Add(4352);
            A1hidden.Add(46);
            A1hidden.Add(480);
            A1hidden.Add(4352);
            A1hidden.Add(43);
            A1hidden.Add(704);
            A1hidden.Add(4352);
            A1hidden.Add(46);
            A1hidden.Add(416);
            A1hidden.Add(4640);
            A1hidden.Add(46);
            A1hidden.Add(704);
            A1hidden.Add(4640);
            A1hidden.Add(46);
            A1hidden.Add(640);
            A1hidden.Add(4768);
            A1hidden.Add(13);
            A1hidden.Add(636);
            A1hidden.Add(4800);
            A1hidden.Add(37);
            A1hidden.Add(640);
            A1hidden.Add(4832);
            A1hidden.Add(13);
            A1hidden.Add(416);
            A1hidden.Add(4928);
            A1hidden.Add(16);
            // Last triple, at offset 321. The list has 324 values, which gives 108 waves and no
            // leftover values.
            A1hidden.Add(608);
            A1hidden.Add(4928);
            A1hidden.Add(16);
            // Loop counter only; after the loop it holds 324 and is not used again.
            int q;
            // A stray extra value added to the list above would shift every later triple by one
            // position. Values would then land in the wrong Ground arguments and could select an
            // index outside spriteBitmaps, so additions must come in complete groups of three.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));
            // Returns the level with its 108 waves in the same order as the triples.
            return nLevel;
        }

        public static GameLevel Level03(
                System.Collections.ArrayList spriteBitmaps,
                System.Drawing.Bitmap explodeBitmap,
                System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
                Rectangle boundingRectangle)
        {
            // Fresh level whose waves are taken only from the triples below.
            GameLevel nLevel = new GameLevel();
            // A1hidden groups: offset q holds Ground's third argument, q + 1 its second, and q + 2
            // an offset that gains 3 before use.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple: second argument 32, third argument 32, offset 16 giving index 19,
            // sixth argument 0.
            A1hidden.Add(32);
            A1hidden.Add(32);
            A1hidden.Add(16);
            A1hidden.Add(224);
            A1hidden.Add(32);
            A1hidden.Add(16);
            A1hidden.Add(32);
            A1hidden.Add(64);
            A1hidden.Add(46);
            A1hidden.Add(384);
            A1hidden.Add(64);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(160);
            A1hidden.Add(5);
            A1hidden.Add(256);
            A1hidden.Add(224);
            A1hidden.Add(13);
            A1hidden.Add(320);
            A1hidden.Add(256);
            A1hidden.Add(5);
            A1hidden.Add(256);
            A1hidden.Add(288);
            A1hidden.Add(13);
            A1hidden.Add(32);
            A1hidden.Add(320);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(352);
            A1hidden.Add(16);
            A1hidden.Add(512);
            A1hidden.Add(352);
            A1hidden.Add(16);
            A1hidden.Add(704);
            A1hidden.Add(352);
            A1hidden.Add(16);
            A1hidden.Add(896);
            A1hidden.Add(352);
            A1hidden.Add(16);
            A1hidden.Add(1088);
            A1hidden.Add(352);
            A1hidden.Add(16);
            A1hidden.Add(384);
            A1hidden.Add(384);
            // An offset of 50 gives index 53.
            A1hidden.Add(50);
            A1hidden.Add(1248);
            A1hidden.Add(384);
            A1hidden.Add(46);
            A1hidden.Add(384);
            A1hidden.Add(512);
            A1hidden.Add(50);
            A1hidden.Add(32);
            A1hidden.Add(608);
            A1hidden.Add(46);
            A1hidden.Add(352);
            A1hidden.Add(608);
            A1hidden.Add(46);
            A1hidden.Add(384);
            A1hidden.Add(608);
            A1hidden.Add(16);
            A1hidden.Add(576);
            A1hidden.Add(608);
            A1hidden.Add(16);
            A1hidden.Add(768);
            A1hidden.Add(608);
            A1hidden.Add(16);
            A1hidden.Add(320);
            A1hidden.Add(640);
            A1hidden.Add(27);
            A1hidden.Add(928);
            A1hidden.Add(640);
            A1hidden.Add(46);
            A1hidden.Add(1248);
            A1hidden.Add(672);
            A1hidden.Add(46);
            A1hidden.Add(1024);
            A1hidden.Add(736);
            A1hidden.Add(43);
            A1hidden.Add(320);
            A1hidden.Add(832);
            A1hidden.Add(27);
            A1hidden.Add(1024);
            A1hidden.Add(864);
            A1hidden.Add(44);
            A1hidden.Add(1184);
            A1hidden.Add(864);
            A1hidden.Add(44);
            A1hidden.Add(32);
            A1hidden.Add(896);
            A1hidden.Add(46);
            A1hidden.Add(352);
            A1hidden.Add(896);
            A1hidden.Add(46);
            A1hidden.Add(768);
            A1hidden.Add(928);
            A1hidden.Add(16);
            A1hidden.Add(768);
            A1hidden.Add(960);
            A1hidden.Add(46);
            A1hidden.Add(1248);
            A1hidden.Add(960);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(1024);
            A1hidden.Add(27);
            A1hidden.Add(768);
            A1hidden.Add(1024);
            A1hidden.Add(44);
            A1hidden.Add(1024);
            A1hidden.Add(1088);
            A1hidden.Add(44);
            A1hidden.Add(1184);
            A1hidden.Add(1088);
            A1hidden.Add(44);
            A1hidden.Add(288);
            A1hidden.Add(1152);
            // An offset of 51 gives index 54, the highest index in this list, so spriteBitmaps
            // needs at least 55 elements for this factory.
            A1hidden.Add(51);
            A1hidden.Add(32);
            A1hidden.Add(1184);
            A1hidden.Add(46);
            A1hidden.Add(352);
            A1hidden.Add(1184);
            A1hidden.Add(46);
            A1hidden.Add(288);
            A1hidden.Add(1216);
            A1hidden.Add(51);
            A1hidden.Add(768);
            A1hidden.Add(1216);
            A1hidden.Add(44);
            A1hidden.Add(800);
            A1hidden.Add(1216);
            A1hidden.Add(46);
            A1hidden.Add(992);
            A1hidden.Add(1248);
            A1hidden.Add(44);
            A1hidden.Add(1248);
            A1hidden.Add(1248);
            // The offset 0 maps to index 3. Zero and even negative values are fine in every slot
            // as far as this loop is concerned.
            A1hidden.Add(0);
            A1hidden.Add(1248);
            A1hidden.Add(1344);
            A1hidden.Add(0);
            A1hidden.Add(64);
            A1hidden.Add(1376);
            A1hidden.Add(28);
            A1hidden.Add(256);
            A1hidden.Add(1376);
            A1hidden.Add(0);
            A1hidden.Add(1216);
            A1hidden.Add(1376);
            A1hidden.Add(27);
            A1hidden.Add(768);
            A1hidden.Add(1440);
            A1hidden.Add(44);
            A1hidden.Add(1184);
            A1hidden.Add(1440);
            A1hidden.Add(31);
            A1hidden.Add(992);
            A1hidden.Add(1472);
            A1hidden.Add(44);
            A1hidden.Add(800);
            A1hidden.Add(1504);
            A1hidden.Add(46);
            A1hidden.Add(1184);
            A1hidden.Add(1536);
            A1hidden.Add(28);
            A1hidden.Add(1152);
            A1hidden.Add(1568);
            A1hidden.Add(27);
            A1hidden.Add(1088);
            A1hidden.Add(1632);
            A1hidden.Add(31);
            A1hidden.Add(864);
            A1hidden.Add(1696);
            A1hidden.Add(44);
            A1hidden.Add(1088);
            A1hidden.Add(1728);
            A1hidden.Add(28);
            A1hidden.Add(1056);
            A1hidden.Add(1760);
            A1hidden.Add(27);
            A1hidden.Add(800);
            A1hidden.Add(1792);
            A1hidden.Add(46);
            A1hidden.Add(1088);
            A1hidden.Add(1824);
            A1hidden.Add(29);
            A1hidden.Add(1184);
            A1hidden.Add(1824);
            A1hidden.Add(30);
            A1hidden.Add(864);
            A1hidden.Add(1920);
            A1hidden.Add(44);
            A1hidden.Add(800);
            A1hidden.Add(2080);
            A1hidden.Add(46);
            A1hidden.Add(992);
            A1hidden.Add(2080);
            A1hidden.Add(45);
            A1hidden.Add(1088);
            A1hidden.Add(2112);
            A1hidden.Add(29);
            A1hidden.Add(1184);
            A1hidden.Add(2112);
            A1hidden.Add(30);
            A1hidden.Add(864);
            A1hidden.Add(2144);
            A1hidden.Add(44);
            A1hidden.Add(800);
            A1hidden.Add(2368);
            A1hidden.Add(46);
            A1hidden.Add(864);
            A1hidden.Add(2368);
            A1hidden.Add(44);
            A1hidden.Add(928);
            A1hidden.Add(2368);
            A1hidden.Add(48);
            A1hidden.Add(1088);
            A1hidden.Add(2400);
            A1hidden.Add(29);
            A1hidden.Add(1184);
            A1hidden.Add(2400);
            A1hidden.Add(30);
            A1hidden.Add(864);
            A1hidden.Add(2592);
            A1hidden.Add(44);
            A1hidden.Add(800);
            A1hidden.Add(2656);
            A1hidden.Add(46);
            A1hidden.Add(928);
            A1hidden.Add(2656);
            A1hidden.Add(47);
            A1hidden.Add(1088);
            A1hidden.Add(2688);
            A1hidden.Add(32);
            A1hidden.Add(1216);
            A1hidden.Add(2784);
            A1hidden.Add(28);
            A1hidden.Add(1408);
            A1hidden.Add(2784);
            A1hidden.Add(9);
            A1hidden.Add(864);
            A1hidden.Add(2816);
            A1hidden.Add(44);
            A1hidden.Add(1184);
            A1hidden.Add(2816);
            A1hidden.Add(27);
            A1hidden.Add(1216);
            A1hidden.Add(2880);
            A1hidden.Add(32);
            A1hidden.Add(1088);
            A1hidden.Add(2912);
            A1hidden.Add(44);
            A1hidden.Add(320);
            A1hidden.Add(2944);
            A1hidden.Add(0);
            A1hidden.Add(416);
            A1hidden.Add(2944);
            A1hidden.Add(16);
            A1hidden.Add(608);
            A1hidden.Add(2944);
            A1hidden.Add(0);
            A1hidden.Add(800);
            A1hidden.Add(2944);
            A1hidden.Add(46);
            A1hidden.Add(1312);
            A1hidden.Add(2976);
            A1hidden.Add(0);
            A1hidden.Add(544);
            A1hidden.Add(3008);
            A1hidden.Add(18);
            A1hidden.Add(1280);
            A1hidden.Add(3008);
            A1hidden.Add(27);
            A1hidden.Add(320);
            A1hidden.Add(3040);
            A1hidden.Add(9);
            A1hidden.Add(608);
            A1hidden.Add(3040);
            A1hidden.Add(9);
            A1hidden.Add(1312);
            A1hidden.Add(3072);
            A1hidden.Add(0);
            A1hidden.Add(1024);
            A1hidden.Add(3104);
            A1hidden.Add(43);
            A1hidden.Add(1312);
            A1hidden.Add(3168);
            A1hidden.Add(16);
            A1hidden.Add(1344);
            A1hidden.Add(3200);
            A1hidden.Add(35);
            A1hidden.Add(1440);
            A1hidden.Add(3200);
            A1hidden.Add(16);
            A1hidden.Add(1632);
            A1hidden.Add(3200);
            A1hidden.Add(16);
            A1hidden.Add(1824);
            A1hidden.Add(3200);
            A1hidden.Add(46);
            A1hidden.Add(800);
            A1hidden.Add(3232);
            A1hidden.Add(16);
            A1hidden.Add(1440);
            A1hidden.Add(3232);
            A1hidden.Add(24);
            A1hidden.Add(800);
            A1hidden.Add(3264);
            A1hidden.Add(28);
            A1hidden.Add(1760);
            A1hidden.Add(3296);
            A1hidden.Add(13);
            A1hidden.Add(320);
            A1hidden.Add(3328);
            A1hidden.Add(9);
            A1hidden.Add(608);
            A1hidden.Add(3328);
            A1hidden.Add(16);
            // A first value of 1756 with offset 37, which maps to index 40. As with the rest of
            // the list, the first two values go straight through to Ground without adjustment.
            A1hidden.Add(1756);
            A1hidden.Add(3328);
            A1hidden.Add(37);
            A1hidden.Add(800);
            A1hidden.Add(3360);
            A1hidden.Add(35);
            A1hidden.Add(1760);
            A1hidden.Add(3360);
            A1hidden.Add(13);
            A1hidden.Add(416);
            A1hidden.Add(3424);
            A1hidden.Add(4);
            A1hidden.Add(1344);
            A1hidden.Add(3424);
            A1hidden.Add(34);
            A1hidden.Add(1344);
            A1hidden.Add(3456);
            A1hidden.Add(36);
            A1hidden.Add(1312);
            A1hidden.Add(3488);
            A1hidden.Add(16);
            A1hidden.Add(1504);
            A1hidden.Add(3488);
            A1hidden.Add(46);
            A1hidden.Add(1536);
            A1hidden.Add(3488);
            A1hidden.Add(16);
            A1hidden.Add(1664);
            A1hidden.Add(3488);
            A1hidden.Add(16);
            A1hidden.Add(320);
            A1hidden.Add(3616);
            A1hidden.Add(9);
            A1hidden.Add(800);
            A1hidden.Add(3616);
            A1hidden.Add(34);
            A1hidden.Add(800);
            A1hidden.Add(3648);
            A1hidden.Add(36);
            A1hidden.Add(608);
            A1hidden.Add(3680);
            A1hidden.Add(16);
            A1hidden.Add(800);
            A1hidden.Add(3680);
            A1hidden.Add(28);
            A1hidden.Add(608);
            A1hidden.Add(3712);
            A1hidden.Add(9);
            A1hidden.Add(960);
            A1hidden.Add(3776);
            A1hidden.Add(46);
            A1hidden.Add(1024);
            A1hidden.Add(3776);
            A1hidden.Add(43);
            A1hidden.Add(1248);
            A1hidden.Add(3776);
            A1hidden.Add(46);
            A1hidden.Add(1504);
            A1hidden.Add(3776);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(3904);
            A1hidden.Add(9);
            A1hidden.Add(1024);
            A1hidden.Add(3904);
            A1hidden.Add(44);
            A1hidden.Add(1120);
            A1hidden.Add(3968);
            A1hidden.Add(45);
            A1hidden.Add(608);
            A1hidden.Add(4000);
            A1hidden.Add(9);
            A1hidden.Add(576);
            A1hidden.Add(4032);
            A1hidden.Add(2);
            A1hidden.Add(576);
            A1hidden.Add(4064);
            A1hidden.Add(2);
            A1hidden.Add(960);
            A1hidden.Add(4064);
            A1hidden.Add(46);
            A1hidden.Add(1184);
            A1hidden.Add(4064);
            A1hidden.Add(45);
            A1hidden.Add(1248);
            A1hidden.Add(4064);
            A1hidden.Add(46);
            A1hidden.Add(1472);
            A1hidden.Add(4064);
            A1hidden.Add(2);
            A1hidden.Add(1504);
            A1hidden.Add(4064);
            A1hidden.Add(46);
            A1hidden.Add(1472);
            A1hidden.Add(4096);
            A1hidden.Add(2);
            A1hidden.Add(544);
            A1hidden.Add(4128);
            A1hidden.Add(14);
            A1hidden.Add(1024);
            A1hidden.Add(4128);
            A1hidden.Add(44);
            A1hidden.Add(1184);
            A1hidden.Add(4160);
            A1hidden.Add(18);
            A1hidden.Add(1440);
            A1hidden.Add(4160);
            A1hidden.Add(14);
            A1hidden.Add(320);
            A1hidden.Add(4192);
            A1hidden.Add(28);
            A1hidden.Add(512);
            A1hidden.Add(4192);
            A1hidden.Add(0);
            A1hidden.Add(1056);
            A1hidden.Add(4224);
            A1hidden.Add(45);
            A1hidden.Add(960);
            A1hidden.Add(4352);
            A1hidden.Add(46);
            A1hidden.Add(1024);
            A1hidden.Add(4352);
            A1hidden.Add(44);
            A1hidden.Add(1184);
            A1hidden.Add(4352);
            A1hidden.Add(45);
            A1hidden.Add(1248);
            A1hidden.Add(4352);
            A1hidden.Add(46);
            A1hidden.Add(1504);
            A1hidden.Add(4352);
            A1hidden.Add(46);
            A1hidden.Add(1088);
            A1hidden.Add(4448);
            A1hidden.Add(45);
            A1hidden.Add(960);
            A1hidden.Add(4640);
            A1hidden.Add(46);
            A1hidden.Add(1504);
            A1hidden.Add(4640);
            A1hidden.Add(46);
            A1hidden.Add(960);
            A1hidden.Add(4928);
            A1hidden.Add(16);
            A1hidden.Add(1152);
            A1hidden.Add(4928);
            A1hidden.Add(16);
            // Last triple, at offset 465. The 468 values produce 156 waves.
            A1hidden.Add(1344);
            A1hidden.Add(4928);
            A1hidden.Add(16);


            // Holds the running offset of the triple being read; it ends at 468 and is discarded.
            int q;

            // Same loop shape as in every factory. Changing the step from 3, or the Count - 2
            // bound, would misalign the groups or read past the end of the list.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));
            // The level is returned with every wave built, so calling ResetLevel on it right away
            // just resets each of these 156 waves.
            return nLevel;
        }
        public static GameLevel Level05(
                System.Collections.ArrayList spriteBitmaps,
                System.Drawing.Bitmap explodeBitmap,
                System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
                Rectangle boundingRectangle)
        {
            // New level built only from this method's list; no state is shared with levels from
            // earlier calls.
            GameLevel nLevel = new GameLevel();
            // The layout is unchanged: offset q holds Ground's third argument, q + 1 its second,
            // and q + 2 the bitmap offset.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple: second argument 96, third argument 96, offset 46 giving index 49.
            A1hidden.Add(96);
            A1hidden.Add(96);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(96);
            A1hidden.Add(28);
            A1hidden.Add(320);
            A1hidden.Add(96);
            A1hidden.Add(9);
            A1hidden.Add(256);
            A1hidden.Add(256);
            A1hidden.Add(13);
            A1hidden.Add(256);
            A1hidden.Add(320);
            A1hidden.Add(13);
            A1hidden.Add(96);
            A1hidden.Add(384);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(384);
            A1hidden.Add(9);
            A1hidden.Add(416);
            A1hidden.Add(576);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(672);
            A1hidden.Add(46);
            A1hidden.Add(352);
            A1hidden.Add(704);
            A1hidden.Add(39);
            A1hidden.Add(416);
            A1hidden.Add(864);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(960);
            A1hidden.Add(46);
            A1hidden.Add(416);
            A1hidden.Add(1152);
            // The offset 0 becomes index 3. This is the lowest value used in this list, so no
            // negative offsets appear here.
            A1hidden.Add(0);
            A1hidden.Add(96);
            A1hidden.Add(1248);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(1248);
            A1hidden.Add(42);
            A1hidden.Add(320);
            A1hidden.Add(1248);
            A1hidden.Add(42);
            A1hidden.Add(96);
            A1hidden.Add(1536);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(1536);
            A1hidden.Add(28);
            A1hidden.Add(320);
            A1hidden.Add(1632);
            A1hidden.Add(28);
            A1hidden.Add(416);
            A1hidden.Add(1728);
            A1hidden.Add(9);
            A1hidden.Add(384);
            A1hidden.Add(1760);
            A1hidden.Add(27);
            A1hidden.Add(96);
            A1hidden.Add(1824);
            A1hidden.Add(46);
            A1hidden.Add(416);
            A1hidden.Add(2016);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(2112);
            A1hidden.Add(46);
            A1hidden.Add(384);
            A1hidden.Add(2112);
            A1hidden.Add(27);
            A1hidden.Add(128);
            A1hidden.Add(2208);
            A1hidden.Add(41);
            A1hidden.Add(320);
            A1hidden.Add(2208);
            A1hidden.Add(41);
            A1hidden.Add(96);
            A1hidden.Add(2400);
            A1hidden.Add(46);
            A1hidden.Add(416);
            A1hidden.Add(2400);
            A1hidden.Add(9);
            A1hidden.Add(352);
            A1hidden.Add(2592);
            A1hidden.Add(18);
            A1hidden.Add(352);
            A1hidden.Add(2656);
            A1hidden.Add(39);
            A1hidden.Add(96);
            A1hidden.Add(2688);
            A1hidden.Add(46);
            A1hidden.Add(416);
            A1hidden.Add(2688);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(2976);
            A1hidden.Add(46);
            A1hidden.Add(416);
            A1hidden.Add(2976);
            A1hidden.Add(9);
            A1hidden.Add(128);
            A1hidden.Add(3168);
            A1hidden.Add(9);
            A1hidden.Add(416);
            A1hidden.Add(3264);
            A1hidden.Add(9);
            A1hidden.Add(1888);
            A1hidden.Add(3264);
            A1hidden.Add(42);
            A1hidden.Add(1984);
            A1hidden.Add(3264);
            A1hidden.Add(28);
            A1hidden.Add(2176);
            A1hidden.Add(3264);
            A1hidden.Add(28);
            A1hidden.Add(2368);
            A1hidden.Add(3264);
            A1hidden.Add(28);
            A1hidden.Add(2560);
            A1hidden.Add(3264);
            A1hidden.Add(28);
            A1hidden.Add(2752);
            A1hidden.Add(3264);
            A1hidden.Add(9);
            A1hidden.Add(256);
            A1hidden.Add(3392);
            // An offset of 23 selects spriteBitmaps[26].
            A1hidden.Add(23);
            A1hidden.Add(352);
            A1hidden.Add(3424);
            A1hidden.Add(2);
            A1hidden.Add(384);
            A1hidden.Add(3424);
            A1hidden.Add(2);
            A1hidden.Add(128);
            A1hidden.Add(3456);
            A1hidden.Add(9);
            A1hidden.Add(352);
            A1hidden.Add(3456);
            A1hidden.Add(2);
            A1hidden.Add(384);
            A1hidden.Add(3456);
            A1hidden.Add(2);
            A1hidden.Add(2688);
            A1hidden.Add(3456);
            A1hidden.Add(13);
            // The first value 2684 comes with offset 37 and index 40. It sits between triples
            // whose first value is 2688 and whose offset is 13. Each of these is still a separate
            // wave.
            A1hidden.Add(2684);
            A1hidden.Add(3488);
            A1hidden.Add(37);
            A1hidden.Add(1312);
            A1hidden.Add(3520);
            A1hidden.Add(9);
            A1hidden.Add(1408);
            A1hidden.Add(3520);
            A1hidden.Add(0);
            A1hidden.Add(1504);
            A1hidden.Add(3520);
            A1hidden.Add(9);
            A1hidden.Add(2688);
            A1hidden.Add(3520);
            A1hidden.Add(13);
            A1hidden.Add(352);
            A1hidden.Add(3552);
            A1hidden.Add(14);
            A1hidden.Add(416);
            A1hidden.Add(3552);
            A1hidden.Add(28);
            A1hidden.Add(608);
            A1hidden.Add(3552);
            A1hidden.Add(28);
            A1hidden.Add(800);
            A1hidden.Add(3552);
            A1hidden.Add(28);
            A1hidden.Add(992);
            A1hidden.Add(3552);
            A1hidden.Add(28);
            A1hidden.Add(1184);
            A1hidden.Add(3552);
            A1hidden.Add(9);
            A1hidden.Add(1888);
            A1hidden.Add(3552);
            A1hidden.Add(42);
            A1hidden.Add(2752);
            A1hidden.Add(3552);
            A1hidden.Add(0);
            A1hidden.Add(1440);
            A1hidden.Add(3616);
            A1hidden.Add(18);
            A1hidden.Add(2144);
            A1hidden.Add(3616);
            A1hidden.Add(41);
            A1hidden.Add(512);
            A1hidden.Add(3648);
            A1hidden.Add(35);
            A1hidden.Add(832);
            A1hidden.Add(3648);
            A1hidden.Add(35);
            A1hidden.Add(2080);
            A1hidden.Add(3648);
            A1hidden.Add(40);
            A1hidden.Add(2368);
            A1hidden.Add(3648);
            A1hidden.Add(9);
            A1hidden.Add(2464);
            A1hidden.Add(3648);
            A1hidden.Add(28);
            A1hidden.Add(2656);
            A1hidden.Add(3648);
            A1hidden.Add(0);
            A1hidden.Add(2752);
            A1hidden.Add(3648);
            A1hidden.Add(0);
            A1hidden.Add(128);
            A1hidden.Add(3744);
            A1hidden.Add(9);
            A1hidden.Add(1280);
            A1hidden.Add(3808);
            A1hidden.Add(16);
            A1hidden.Add(1504);
            A1hidden.Add(3808);
            A1hidden.Add(16);
            A1hidden.Add(1696);
            A1hidden.Add(3808);
            A1hidden.Add(16);
            A1hidden.Add(1184);
            A1hidden.Add(3840);
            A1hidden.Add(24);
            A1hidden.Add(1760);
            A1hidden.Add(3840);
            A1hidden.Add(25);
            A1hidden.Add(512);
            A1hidden.Add(3872);
            A1hidden.Add(34);
            A1hidden.Add(832);
            A1hidden.Add(3872);
            A1hidden.Add(38);
            A1hidden.Add(512);
            A1hidden.Add(3904);
            A1hidden.Add(36);
            A1hidden.Add(832);
            A1hidden.Add(3904);
            A1hidden.Add(36);
            A1hidden.Add(1504);
            A1hidden.Add(3904);
            A1hidden.Add(11);
            A1hidden.Add(1568);
            A1hidden.Add(3904);
            A1hidden.Add(11);
            A1hidden.Add(2144);
            A1hidden.Add(3904);
            A1hidden.Add(41);
            A1hidden.Add(288);
            A1hidden.Add(3936);
            A1hidden.Add(18);
            A1hidden.Add(352);
            A1hidden.Add(3936);
            A1hidden.Add(5);
            A1hidden.Add(416);
            A1hidden.Add(3936);
            A1hidden.Add(28);
            A1hidden.Add(608);
            A1hidden.Add(3936);
            A1hidden.Add(28);
            A1hidden.Add(800);
            A1hidden.Add(3936);
            A1hidden.Add(28);
            A1hidden.Add(1504);
            A1hidden.Add(3936);
            A1hidden.Add(11);
            A1hidden.Add(1568);
            A1hidden.Add(3936);
            A1hidden.Add(11);
            A1hidden.Add(2368);
            A1hidden.Add(3936);
            A1hidden.Add(9);
            A1hidden.Add(992);
            A1hidden.Add(3968);
            A1hidden.Add(4);
            A1hidden.Add(1504);
            A1hidden.Add(3968);
            A1hidden.Add(11);
            A1hidden.Add(1568);
            A1hidden.Add(3968);
            A1hidden.Add(11);
            A1hidden.Add(1504);
            A1hidden.Add(4000);
            A1hidden.Add(11);
            A1hidden.Add(1568);
            A1hidden.Add(4000);
            A1hidden.Add(11);
            A1hidden.Add(128);
            A1hidden.Add(4032);
            A1hidden.Add(28);
            A1hidden.Add(320);
            A1hidden.Add(4032);
            A1hidden.Add(28);
            A1hidden.Add(896);
            A1hidden.Add(4032);
            A1hidden.Add(9);
            A1hidden.Add(1184);
            A1hidden.Add(4096);
            A1hidden.Add(9);
            A1hidden.Add(1280);
            A1hidden.Add(4096);
            A1hidden.Add(16);
            A1hidden.Add(1504);
            A1hidden.Add(4096);
            A1hidden.Add(16);
            A1hidden.Add(1696);
            A1hidden.Add(4096);
            A1hidden.Add(16);
            A1hidden.Add(1888);
            A1hidden.Add(4096);
            A1hidden.Add(42);
            A1hidden.Add(1312);
            A1hidden.Add(4128);
            A1hidden.Add(9);
            A1hidden.Add(1504);
            A1hidden.Add(4128);
            A1hidden.Add(9);
            A1hidden.Add(2304);
            A1hidden.Add(4128);
            A1hidden.Add(39);
            A1hidden.Add(2368);
            A1hidden.Add(4224);
            A1hidden.Add(9);
            A1hidden.Add(1440);
            A1hidden.Add(4256);
            A1hidden.Add(18);
            A1hidden.Add(896);
            A1hidden.Add(4320);
            A1hidden.Add(28);
            A1hidden.Add(1408);
            A1hidden.Add(4320);
            A1hidden.Add(0);
            A1hidden.Add(1088);
            A1hidden.Add(4352);
            A1hidden.Add(0);
            A1hidden.Add(1184);
            A1hidden.Add(4384);
            A1hidden.Add(0);
            A1hidden.Add(1888);
            A1hidden.Add(4384);
            A1hidden.Add(42);
            A1hidden.Add(2176);
            A1hidden.Add(4512);
            A1hidden.Add(28);
            A1hidden.Add(2368);
            A1hidden.Add(4512);
            A1hidden.Add(0);
            // Last triple, at offset 354. With 357 values the loop builds 119 waves, and the
            // highest offset, 46, needs spriteBitmaps to have at least 50 elements.
            A1hidden.Add(1984);
            A1hidden.Add(4576);
            A1hidden.Add(28);

            // Loop counter; it finishes at 357.
            int q;
            // Builds one AttackWave per triple and appends it in list order. Ground receives the
            // triple's starting offset as its sixth argument, so in this level those go from 0 to
            // 354 in steps of 3.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));
            // The finished level has as many waves as the list has complete triples.
            return nLevel;
        }
        public static GameLevel Level99(
                System.Collections.ArrayList spriteBitmaps,
                System.Drawing.Bitmap explodeBitmap,
                System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
                Rectangle boundingRectangle)
        {
            // The smallest of the factories: same construction, far fewer triples.
            GameLevel nLevel = new GameLevel();
            // Groups of three as in the other levels: offset q holds Ground's third argument, q +
            // 1 its second, and q + 2 the offset used for the bitmap.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple: second argument 64, third argument 288, offset 2 giving index 5, sixth
            // argument 0.
            A1hidden.Add(288);
            A1hidden.Add(64);
            A1hidden.Add(2);
            A1hidden.Add(320);
            A1hidden.Add(64);
            A1hidden.Add(2);
            A1hidden.Add(288);
            A1hidden.Add(96);
            A1hidden.Add(2);
            A1hidden.Add(320);
            A1hidden.Add(96);
            A1hidden.Add(2);
            A1hidden.Add(320);
            A1hidden.Add(128);
            A1hidden.Add(2);
            A1hidden.Add(448);
            A1hidden.Add(160);
            // An offset of 27 gives index 30. In this list the triples are written in
            // non-decreasing order of their second value, so the order of Waves follows that
            // order.
            A1hidden.Add(27);
            A1hidden.Add(640);
            A1hidden.Add(160);
            A1hidden.Add(41);
            A1hidden.Add(736);
            A1hidden.Add(160);
            A1hidden.Add(41);
            A1hidden.Add(832);
            A1hidden.Add(160);
            A1hidden.Add(41);
            A1hidden.Add(928);
            A1hidden.Add(160);
            A1hidden.Add(41);
            A1hidden.Add(992);
            A1hidden.Add(160);
            A1hidden.Add(41);
            A1hidden.Add(1088);
            A1hidden.Add(160);
            A1hidden.Add(41);
            A1hidden.Add(288);
            A1hidden.Add(192);
            A1hidden.Add(13);
            A1hidden.Add(288);
            A1hidden.Add(256);
            A1hidden.Add(13);
            A1hidden.Add(448);
            A1hidden.Add(256);
            A1hidden.Add(27);
            A1hidden.Add(288);
            A1hidden.Add(320);
            A1hidden.Add(13);
            // An offset of 41 gives index 44, the highest here, so spriteBitmaps needs at least 45
            // elements for this factory.
            A1hidden.Add(640);
            A1hidden.Add(576);
            A1hidden.Add(41);
            A1hidden.Add(736);
            A1hidden.Add(576);
            A1hidden.Add(41);
            A1hidden.Add(832);
            A1hidden.Add(576);
            A1hidden.Add(41);
            A1hidden.Add(928);
            A1hidden.Add(576);
            A1hidden.Add(41);
            A1hidden.Add(992);
            A1hidden.Add(576);
            A1hidden.Add(41);
            // Last triple, at offset 63. The 66 values make 22 waves.
            A1hidden.Add(1088);
            A1hidden.Add(576);
            A1hidden.Add(41);
            // Loop counter; it ends at 66.
            int q;
            // A level built from so few triples makes the instance methods cheap, but they follow
            // the same rules: first non-zero score wins, first collision wins, and complete means
            // every one of these 22 waves is destroyed.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));
            // Returns the 22-wave level.
            return nLevel;
        }
        public static GameLevel Level04(
            System.Collections.ArrayList spriteBitmaps,
            System.Drawing.Bitmap explodeBitmap,
            System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
            Rectangle boundingRectangle)
        {
            // New level filled only from the triples listed below.
            GameLevel nLevel = new GameLevel();
            // Offset q holds Ground's third argument, q + 1 its second, and q + 2 the bitmap
            // offset before 3 is added.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple: second argument 32, third argument 96, offset 28 giving index 31.
            A1hidden.Add(96);
            A1hidden.Add(32);
            A1hidden.Add(28);
            A1hidden.Add(288);
            A1hidden.Add(32);
            A1hidden.Add(28);
            A1hidden.Add(64);
            A1hidden.Add(64);
            A1hidden.Add(46);
            A1hidden.Add(288);
            A1hidden.Add(128);
            A1hidden.Add(29);
            A1hidden.Add(384);
            A1hidden.Add(128);
            A1hidden.Add(30);
            A1hidden.Add(256);
            A1hidden.Add(256);
            A1hidden.Add(13);
            A1hidden.Add(256);
            A1hidden.Add(320);
            A1hidden.Add(13);
            A1hidden.Add(64);
            A1hidden.Add(352);
            A1hidden.Add(46);
            A1hidden.Add(288);
            A1hidden.Add(416);
            A1hidden.Add(29);
            A1hidden.Add(384);
            A1hidden.Add(416);
            A1hidden.Add(30);
            A1hidden.Add(64);
            A1hidden.Add(640);
            A1hidden.Add(46);
            A1hidden.Add(224);
            A1hidden.Add(672);
            // The offset -1 maps to index 2 and fourth argument 2.
            A1hidden.Add(-1);
            A1hidden.Add(288);
            A1hidden.Add(704);
            A1hidden.Add(32);
            A1hidden.Add(480);
            A1hidden.Add(704);
            A1hidden.Add(28);
            A1hidden.Add(384);
            A1hidden.Add(800);
            A1hidden.Add(32);
            A1hidden.Add(576);
            A1hidden.Add(800);
            A1hidden.Add(28);
            A1hidden.Add(480);
            A1hidden.Add(896);
            A1hidden.Add(32);
            A1hidden.Add(672);
            A1hidden.Add(896);
            A1hidden.Add(28);
            A1hidden.Add(64);
            A1hidden.Add(928);
            A1hidden.Add(46);
            A1hidden.Add(576);
            A1hidden.Add(992);
            A1hidden.Add(29);
            A1hidden.Add(672);
            A1hidden.Add(992);
            A1hidden.Add(30);
            A1hidden.Add(2208);
            A1hidden.Add(992);
            A1hidden.Add(9);
            A1hidden.Add(2304);
            A1hidden.Add(992);
            A1hidden.Add(28);
            A1hidden.Add(2496);
            A1hidden.Add(992);
            A1hidden.Add(28);
            A1hidden.Add(2688);
            A1hidden.Add(992);
            A1hidden.Add(28);
            A1hidden.Add(2880);
            A1hidden.Add(992);
            A1hidden.Add(9);
            A1hidden.Add(1056);
            A1hidden.Add(1024);
            A1hidden.Add(9);
            A1hidden.Add(1152);
            A1hidden.Add(1024);
            A1hidden.Add(28);
            A1hidden.Add(1344);
            A1hidden.Add(1024);
            A1hidden.Add(9);
            A1hidden.Add(1280);
            A1hidden.Add(1152);
            // An offset of 18 gives index 21. Spacing or stray whitespace inside an Add call has
            // no effect on the stored value.
            A1hidden.Add(18);  
            A1hidden.Add(2848);
            A1hidden.Add(1184);
            A1hidden.Add(27);
            A1hidden.Add(64);
            A1hidden.Add(1216);
            A1hidden.Add(46);
            A1hidden.Add(576);
            A1hidden.Add(1280);
            A1hidden.Add(29);
            A1hidden.Add(672);
            A1hidden.Add(1280);
            A1hidden.Add(30);
            A1hidden.Add(2208);
            A1hidden.Add(1280);
            A1hidden.Add(9);
            A1hidden.Add(2880);
            A1hidden.Add(1280);
            A1hidden.Add(9);
            A1hidden.Add(1056);
            A1hidden.Add(1312);
            A1hidden.Add(9);
            A1hidden.Add(1344);
            A1hidden.Add(1312);
            A1hidden.Add(9);
            A1hidden.Add(2400);
            A1hidden.Add(1312);
            // The offset -2 maps to index 1, the lowest bitmap index used by any factory in this
            // class. One step lower, -3, would reach index 0. Anything below that throws
            // ArgumentOutOfRangeException while the level is built.
            A1hidden.Add(-2);
            A1hidden.Add(2496);
            A1hidden.Add(1312);
            A1hidden.Add(9);
            A1hidden.Add(160);
            A1hidden.Add(1376);
            A1hidden.Add(23);
            A1hidden.Add(288);
            A1hidden.Add(1376);
            A1hidden.Add(23);
            A1hidden.Add(416);
            A1hidden.Add(1376);
            A1hidden.Add(23);
            A1hidden.Add(64);
            A1hidden.Add(1504);
            A1hidden.Add(46);
            A1hidden.Add(160);
            A1hidden.Add(1504);
            A1hidden.Add(23);
            A1hidden.Add(288);
            A1hidden.Add(1504);
            A1hidden.Add(23);
            A1hidden.Add(416);
            A1hidden.Add(1504);
            A1hidden.Add(23);
            A1hidden.Add(1440);
            A1hidden.Add(1536);
            A1hidden.Add(16);
            A1hidden.Add(1632);
            A1hidden.Add(1536);
            A1hidden.Add(16);
            A1hidden.Add(1824);
            A1hidden.Add(1536);
            A1hidden.Add(16);
            A1hidden.Add(2016);
            A1hidden.Add(1536);
            A1hidden.Add(16);
            A1hidden.Add(576);
            A1hidden.Add(1568);
            A1hidden.Add(29);
            A1hidden.Add(672);
            A1hidden.Add(1568);
            A1hidden.Add(30);
            A1hidden.Add(1056);
            A1hidden.Add(1568);
            A1hidden.Add(9);
            A1hidden.Add(1600);
            A1hidden.Add(1568);
            A1hidden.Add(35);
            A1hidden.Add(2880);
            A1hidden.Add(1568);
            A1hidden.Add(9);
            A1hidden.Add(2496);
            A1hidden.Add(1600);
            A1hidden.Add(9);
            A1hidden.Add(1984);
            A1hidden.Add(1664);
            A1hidden.Add(11);
            A1hidden.Add(576);
            A1hidden.Add(1696);
            A1hidden.Add(27);
            A1hidden.Add(1984);
            A1hidden.Add(1696);
            A1hidden.Add(11);
            A1hidden.Add(1984);
            A1hidden.Add(1728);
            A1hidden.Add(11);
            A1hidden.Add(1984);
            A1hidden.Add(1760);
            A1hidden.Add(11);
            A1hidden.Add(64);
            A1hidden.Add(1792);
            A1hidden.Add(46);
            A1hidden.Add(1600);
            A1hidden.Add(1824);
            A1hidden.Add(38);
            A1hidden.Add(2976);
            A1hidden.Add(1824);
            A1hidden.Add(16);
            A1hidden.Add(3168);
            A1hidden.Add(1824);
            A1hidden.Add(16);
            A1hidden.Add(576);
            A1hidden.Add(1856);
            A1hidden.Add(29);
            A1hidden.Add(672);
            A1hidden.Add(1856);
            A1hidden.Add(30);
            A1hidden.Add(1056);
            A1hidden.Add(1856);
            A1hidden.Add(9);
            A1hidden.Add(1344);
            A1hidden.Add(1856);
            A1hidden.Add(9);
            A1hidden.Add(1600);
            A1hidden.Add(1856);
            A1hidden.Add(36);
            A1hidden.Add(2880);
            A1hidden.Add(1856);
            A1hidden.Add(25);
            A1hidden.Add(3360);
            A1hidden.Add(1856);
            A1hidden.Add(9);
            A1hidden.Add(1440);
            A1hidden.Add(1888);
            A1hidden.Add(16);
            A1hidden.Add(1632);
            A1hidden.Add(1888);
            A1hidden.Add(16);
            A1hidden.Add(1824);
            A1hidden.Add(1888);
            A1hidden.Add(16);
            A1hidden.Add(2016);
            A1hidden.Add(1888);
            A1hidden.Add(16);
            A1hidden.Add(2208);
            A1hidden.Add(1888);
            A1hidden.Add(9);
            A1hidden.Add(2496);
            A1hidden.Add(1888);
            A1hidden.Add(9);
            A1hidden.Add(3296);
            A1hidden.Add(1920);
            A1hidden.Add(13);
            A1hidden.Add(3292);
            A1hidden.Add(1952);
            A1hidden.Add(37);
            A1hidden.Add(576);
            A1hidden.Add(1984);
            A1hidden.Add(27);
            A1hidden.Add(3296);
            A1hidden.Add(1984);
            A1hidden.Add(13);
            A1hidden.Add(64);
            A1hidden.Add(2080);
            A1hidden.Add(46);
            A1hidden.Add(2400);
            A1hidden.Add(2080);
            // Another -1 offset, mapping to index 2 like the earlier ones in this list.
            A1hidden.Add(-1);
            A1hidden.Add(2880);
            A1hidden.Add(2112);
            A1hidden.Add(9);
            A1hidden.Add(2976);
            A1hidden.Add(2112);
            A1hidden.Add(16);
            A1hidden.Add(3168);
            A1hidden.Add(2112);
            A1hidden.Add(16);
            A1hidden.Add(576);
            A1hidden.Add(2144);
            A1hidden.Add(28);
            A1hidden.Add(768);
            A1hidden.Add(2144);
            A1hidden.Add(16);
            A1hidden.Add(960);
            A1hidden.Add(2144);
            A1hidden.Add(16);
            A1hidden.Add(1312);
            A1hidden.Add(2144);
            A1hidden.Add(27);
            A1hidden.Add(1344);
            A1hidden.Add(2144);
            A1hidden.Add(5);
            A1hidden.Add(768);
            A1hidden.Add(2176);
            A1hidden.Add(35);
            A1hidden.Add(992);
            A1hidden.Add(2176);
            A1hidden.Add(35);
            A1hidden.Add(2208);
            A1hidden.Add(2176);
            A1hidden.Add(9);
            A1hidden.Add(1280);
            A1hidden.Add(2208);
            A1hidden.Add(5);
            A1hidden.Add(576);
            A1hidden.Add(2240);
            A1hidden.Add(24);
            A1hidden.Add(2816);
            A1hidden.Add(2240);
            A1hidden.Add(18);
            A1hidden.Add(1280);
            A1hidden.Add(2304);
            A1hidden.Add(5);
            A1hidden.Add(64);
            A1hidden.Add(2368);
            A1hidden.Add(46);
            A1hidden.Add(1280);
            A1hidden.Add(2400);
            A1hidden.Add(5);
            A1hidden.Add(2784);
            A1hidden.Add(2400);
            A1hidden.Add(28);
            A1hidden.Add(768);
            A1hidden.Add(2432);
            A1hidden.Add(34);
            A1hidden.Add(992);
            A1hidden.Add(2432);
            A1hidden.Add(38);
            A1hidden.Add(768);
            A1hidden.Add(2464);
            A1hidden.Add(36);
            A1hidden.Add(992);
            A1hidden.Add(2464);
            A1hidden.Add(36);
            A1hidden.Add(2208);
            A1hidden.Add(2464);
            A1hidden.Add(28);
            A1hidden.Add(2400);
            A1hidden.Add(2464);
            A1hidden.Add(28);
            A1hidden.Add(2592);
            A1hidden.Add(2464);
            A1hidden.Add(28);
            A1hidden.Add(576);
            A1hidden.Add(2496);
            A1hidden.Add(28);
            A1hidden.Add(768);
            A1hidden.Add(2496);
            A1hidden.Add(28);
            A1hidden.Add(960);
            A1hidden.Add(2496);
            A1hidden.Add(28);
            A1hidden.Add(1312);
            A1hidden.Add(2496);
            A1hidden.Add(27);
            A1hidden.Add(1344);
            A1hidden.Add(2496);
            A1hidden.Add(5);
            A1hidden.Add(576);
            A1hidden.Add(2592);
            A1hidden.Add(29);
            A1hidden.Add(672);
            A1hidden.Add(2592);
            A1hidden.Add(30);
            A1hidden.Add(1056);
            A1hidden.Add(2592);
            A1hidden.Add(9);
            A1hidden.Add(1344);
            A1hidden.Add(2592);
            A1hidden.Add(9);
            A1hidden.Add(64);
            A1hidden.Add(2656);
            A1hidden.Add(46);
            A1hidden.Add(576);
            A1hidden.Add(2688);
            A1hidden.Add(27);
            A1hidden.Add(1280);
            A1hidden.Add(2688);
            A1hidden.Add(2);
            A1hidden.Add(1312);
            A1hidden.Add(2688);
            A1hidden.Add(2);
            A1hidden.Add(1280);
            A1hidden.Add(2720);
            A1hidden.Add(2);
            A1hidden.Add(1312);
            A1hidden.Add(2720);
            A1hidden.Add(2);
            A1hidden.Add(1280);
            A1hidden.Add(2816);
            A1hidden.Add(14);
            A1hidden.Add(576);
            A1hidden.Add(2880);
            A1hidden.Add(29);
            A1hidden.Add(672);
            A1hidden.Add(2880);
            A1hidden.Add(30);
            A1hidden.Add(1056);
            A1hidden.Add(2880);
            A1hidden.Add(28);
            A1hidden.Add(1248);
            A1hidden.Add(2880);
            A1hidden.Add(28);
            A1hidden.Add(64);
            A1hidden.Add(2944);
            A1hidden.Add(46);
            A1hidden.Add(480);
            A1hidden.Add(3168);
            A1hidden.Add(31);
            A1hidden.Add(672);
            A1hidden.Add(3168);
            A1hidden.Add(28);
            A1hidden.Add(864);
            A1hidden.Add(3168);
            A1hidden.Add(28);
            A1hidden.Add(1056);
            A1hidden.Add(3168);
            A1hidden.Add(9);
            A1hidden.Add(64);
            A1hidden.Add(3232);
            A1hidden.Add(46);
            A1hidden.Add(320);
            A1hidden.Add(3264);
            // A third -1 offset in this level. All three share spriteBitmaps[2], but each becomes
            // a different wave.
            A1hidden.Add(-1);
            A1hidden.Add(384);
            A1hidden.Add(3264);
            A1hidden.Add(31);
            A1hidden.Add(576);
            A1hidden.Add(3264);
            A1hidden.Add(28);
            A1hidden.Add(992);
            A1hidden.Add(3264);
            A1hidden.Add(18);
            A1hidden.Add(96);
            A1hidden.Add(3360);
            A1hidden.Add(9);
            A1hidden.Add(384);
            A1hidden.Add(3360);
            A1hidden.Add(28);
            A1hidden.Add(576);
            A1hidden.Add(3360);
            A1hidden.Add(28);
            A1hidden.Add(992);
            A1hidden.Add(3456);
            A1hidden.Add(2);
            A1hidden.Add(1024);
            A1hidden.Add(3456);
            A1hidden.Add(2);
            A1hidden.Add(1056);
            A1hidden.Add(3456);
            A1hidden.Add(9);
            A1hidden.Add(992);
            A1hidden.Add(3488);
            A1hidden.Add(2);
            A1hidden.Add(1024);
            A1hidden.Add(3488);
            A1hidden.Add(2);
            A1hidden.Add(992);
            A1hidden.Add(3552);
            A1hidden.Add(14);
            A1hidden.Add(192);
            A1hidden.Add(3584);
            A1hidden.Add(4);
            A1hidden.Add(96);
            A1hidden.Add(3648);
            A1hidden.Add(9);
            A1hidden.Add(864);
            A1hidden.Add(3680);
            A1hidden.Add(28);
            A1hidden.Add(384);
            A1hidden.Add(3776);
            A1hidden.Add(28);
            A1hidden.Add(576);
            A1hidden.Add(3776);
            A1hidden.Add(28);
            A1hidden.Add(768) ;
            A1hidden.Add(3776);
            A1hidden.Add(28);
            A1hidden.Add(384);
            A1hidden.Add(3872);
            A1hidden.Add(9);
            A1hidden.Add(96);
            A1hidden.Add(3936);
            A1hidden.Add(9);
            A1hidden.Add(480);
            A1hidden.Add(3968  );
            A1hidden.Add(9);
            A1hidden.Add(416);
            A1hidden.Add(4160);
            A1hidden.Add(18);
            A1hidden.Add(96);
            A1hidden.Add(4224);
            A1hidden.Add(0);
            A1hidden.Add(480);
            A1hidden.Add(4224);
            A1hidden.Add(0);
            A1hidden.Add(96);
            A1hidden.Add(4320);
            A1hidden.Add(28);
            // Last triple, at offset 486. The list holds 489 values, giving 163 waves. The largest
            // offset, 46, needs at least 50 bitmap entries.
            A1hidden.Add(288);
            A1hidden.Add(4320);
            A1hidden.Add(28);
            // Loop counter; it finishes at 489.
            int q;
            // Turns each triple into one wave, appended in order. Because offsets of -1 and -2
            // occur here, this level needs spriteBitmaps[1] and spriteBitmaps[2] to hold usable
            // bitmaps. If an element is not a Bitmap, the as cast quietly passes null to Ground.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));
            // The level returns with all 163 waves in list order.
            return nLevel;
        }

        public static GameLevel Level06(
           System.Collections.ArrayList spriteBitmaps,
           System.Drawing.Bitmap explodeBitmap,
           System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
           Rectangle boundingRectangle)
        {
            GameLevel nLevel = new GameLevel();
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();
            // First triple, with both leading values negative: second argument -1472, third
            // argument -960, offset 9 giving index 12. Negative positions pass through the loop
            // unchanged.
            A1hidden.Add(-960);
            A1hidden.Add(-1472);
            A1hidden.Add(9);
            A1hidden.Add(-864);
            A1hidden.Add(-1472);
            A1hidden.Add(16);
            A1hidden.Add(-672);
            A1hidden.Add(-1472);
            A1hidden.Add(16);
            A1hidden.Add(-480);
            A1hidden.Add(-1472);
            A1hidden.Add(16);
            A1hidden.Add(-288);
            A1hidden.Add(-1472);
            A1hidden.Add(16);
            A1hidden.Add(-96);
            A1hidden.Add(-1472);
            A1hidden.Add(16);
            A1hidden.Add(96);
            A1hidden.Add(-1472);
            A1hidden.Add(46);
            A1hidden.Add(32);
            A1hidden.Add(-1440);
            A1hidden.Add(14);
            A1hidden.Add(32);
            A1hidden.Add(-1344);
            A1hidden.Add(2);
            A1hidden.Add(64);
            A1hidden.Add(-1344);
            A1hidden.Add(2);
            A1hidden.Add(32);
            A1hidden.Add(-1312);
            A1hidden.Add(2);
            A1hidden.Add(64);
            A1hidden.Add(-1312);
            A1hidden.Add(2);

            // The blank lines that break this list into groups are only visual. The loop sees one
            // continuous sequence, so each group must still hold complete triples or every later
            // value shifts position.
            A1hidden.Add(-384);
            A1hidden.Add(-1216);
            A1hidden.Add(16);
            A1hidden.Add(-192);
            A1hidden.Add(-1216);
            A1hidden.Add(41);
            A1hidden.Add(128);
            A1hidden.Add(-1216);
            A1hidden.Add(41);
            A1hidden.Add(-992);
            A1hidden.Add(-1184);
            A1hidden.Add(9);
            A1hidden.Add(-384);
            A1hidden.Add(-1184);
            A1hidden.Add(16);
            A1hidden.Add(-384);
            A1hidden.Add(-1152);
            A1hidden.Add(25);
            A1hidden.Add(-256);
            A1hidden.Add(-1120);
            A1hidden.Add(13);
            A1hidden.Add(64);
            A1hidden.Add(-1120);
            A1hidden.Add(39);
            A1hidden.Add(-260);
            A1hidden.Add(-1088);
            A1hidden.Add(37);
            A1hidden.Add(-256);
            A1hidden.Add(-1056);
            A1hidden.Add(13);

            A1hidden.Add(-896);
            A1hidden.Add(-960);
            A1hidden.Add(46);
            A1hidden.Add(-864);
            A1hidden.Add(-960);
            A1hidden.Add(43);
            A1hidden.Add(-672);
            A1hidden.Add(-960);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(-928);
            A1hidden.Add(41);
            A1hidden.Add(128);
            A1hidden.Add(-928);
            A1hidden.Add(41);
            A1hidden.Add(-384);
            A1hidden.Add(-896);
            A1hidden.Add(16);
            A1hidden.Add(-384);
            A1hidden.Add(-864);
            A1hidden.Add(16);

            A1hidden.Add(-864);
            A1hidden.Add(-832);
            A1hidden.Add(44);
            A1hidden.Add(-416);
            A1hidden.Add(-832);
            A1hidden.Add(41);
            A1hidden.Add(-736);
            A1hidden.Add(-800);
            A1hidden.Add(45);
            A1hidden.Add(-96);
            A1hidden.Add(-704);
            A1hidden.Add(46);
            A1hidden.Add(96);
            A1hidden.Add(-704);
            A1hidden.Add(46);
            A1hidden.Add(-896);
            A1hidden.Add(-672);
            A1hidden.Add(46);
            A1hidden.Add(-768);
            A1hidden.Add(-672);
            A1hidden.Add(45);
            A1hidden.Add(-672);
            A1hidden.Add(-672);
            A1hidden.Add(46);
            A1hidden.Add(-864);
            A1hidden.Add(-576);
            A1hidden.Add(44);
            A1hidden.Add(-416);
            A1hidden.Add(-576);
            A1hidden.Add(42);
            A1hidden.Add(-800);
            A1hidden.Add(-544);
            A1hidden.Add(45);
            A1hidden.Add(-480);
            A1hidden.Add(-512);
            A1hidden.Add(18);
            A1hidden.Add(-704);
            A1hidden.Add(-416);
            A1hidden.Add(5);
            A1hidden.Add(-96);
            A1hidden.Add(-416);
            A1hidden.Add(46);
            A1hidden.Add(64);
            A1hidden.Add(-416);
            A1hidden.Add(27);
            A1hidden.Add(96);
            A1hidden.Add(-416);
            A1hidden.Add(46);
            A1hidden.Add(-896);
            A1hidden.Add(-384);
            A1hidden.Add(46);
            A1hidden.Add(-768);
            A1hidden.Add(-384);
            A1hidden.Add(18);
            A1hidden.Add(-672);
            A1hidden.Add(-384);
            A1hidden.Add(46);
            A1hidden.Add(-864);
            A1hidden.Add(-320);
            A1hidden.Add(44);
            A1hidden.Add(-768);
            A1hidden.Add(-288);
            A1hidden.Add(45);
            A1hidden.Add(-416);
            A1hidden.Add(-288);
            A1hidden.Add(41);
            A1hidden.Add(64);
            A1hidden.Add(-224);
            A1hidden.Add(27);

            A1hidden.Add(-800);
            A1hidden.Add(-192);
            A1hidden.Add(45);
            A1hidden.Add(-96);
            A1hidden.Add(-128);
            A1hidden.Add(46);
            A1hidden.Add(96);
            A1hidden.Add(-128);
            A1hidden.Add(46);
            A1hidden.Add(-896);
            A1hidden.Add(-96);
            A1hidden.Add(46);
            A1hidden.Add(-448);
            A1hidden.Add(-64);
            A1hidden.Add(46);
            A1hidden.Add(-32);
            A1hidden.Add(32);
            // An offset of 52 gives index 55, the highest in this list, so this factory needs
            // spriteBitmaps to have at least 56 elements.
            A1hidden.Add(52);
            A1hidden.Add(128);
            A1hidden.Add(64);
            A1hidden.Add(28);
            A1hidden.Add(-448);
            A1hidden.Add(128);
            A1hidden.Add(46);
            A1hidden.Add(-416);
            A1hidden.Add(128);
            A1hidden.Add(16);
            A1hidden.Add(-256);
            A1hidden.Add(128);
            A1hidden.Add(16);
            A1hidden.Add(-544);
            A1hidden.Add(160);
            A1hidden.Add(16);
            A1hidden.Add(288);
            A1hidden.Add(160);
            A1hidden.Add(5);
            A1hidden.Add(-896);
            A1hidden.Add(192);
            A1hidden.Add(16);
            A1hidden.Add(-704);
            A1hidden.Add(192);
            A1hidden.Add(16);
            A1hidden.Add(-160);
            A1hidden.Add(192);
            A1hidden.Add(50);

            // After the negative start, the second values climb past zero here. The loop treats
            // the values no differently on either side of zero.
            A1hidden.Add(224);
            A1hidden.Add(224);
            A1hidden.Add(13);
            A1hidden.Add(288);
            A1hidden.Add(256);
            A1hidden.Add(5);
            A1hidden.Add(-160);
            A1hidden.Add(288);
            A1hidden.Add(50);
            A1hidden.Add(224);
            A1hidden.Add(288);
            A1hidden.Add(13);
            A1hidden.Add(288);
            A1hidden.Add(352);
            A1hidden.Add(5);
            A1hidden.Add(-448);
            A1hidden.Add(416);
            A1hidden.Add(46);
            A1hidden.Add(-256);
            A1hidden.Add(416);
            A1hidden.Add(16);
            A1hidden.Add(-256);
            A1hidden.Add(448);
            A1hidden.Add(46);
            A1hidden.Add(-96);
            A1hidden.Add(448);
            A1hidden.Add(46);
            A1hidden.Add(96);
            A1hidden.Add(448);
            A1hidden.Add(46);
            A1hidden.Add(128);
            A1hidden.Add(448);
            A1hidden.Add(28);
            A1hidden.Add(-448);
            A1hidden.Add(704);
            A1hidden.Add(46);
            A1hidden.Add(-224);
            A1hidden.Add(704);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(736);
            A1hidden.Add(41);
            A1hidden.Add(-96);
            A1hidden.Add(736);
            A1hidden.Add(43);
            A1hidden.Add(96);
            A1hidden.Add(736);
            A1hidden.Add(46);
            A1hidden.Add(-96);
            A1hidden.Add(864);
            A1hidden.Add(44);
            A1hidden.Add(-64);
            A1hidden.Add(960);
            A1hidden.Add(45);

            A1hidden.Add(-448);
            A1hidden.Add(992);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(1024);
            A1hidden.Add(41);
            A1hidden.Add(96);
            A1hidden.Add(1024);
            A1hidden.Add(46);
            A1hidden.Add(0);
            A1hidden.Add(1088);
            A1hidden.Add(47);
            A1hidden.Add(-96);
            A1hidden.Add(1120);
            A1hidden.Add(44);

            A1hidden.Add(-448);
            A1hidden.Add(1280);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(1312);
            A1hidden.Add(41);
            A1hidden.Add(96);
            A1hidden.Add(1312);
            A1hidden.Add(46);
            A1hidden.Add(-96);
            A1hidden.Add(1376);
            A1hidden.Add(44);
            A1hidden.Add(64);
            A1hidden.Add(1440);
            A1hidden.Add(5);
            A1hidden.Add(0);
            A1hidden.Add(1472);
            A1hidden.Add(51);

            A1hidden.Add(-448);
            A1hidden.Add(1568);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(1600);
            A1hidden.Add(41);
            A1hidden.Add(96);
            A1hidden.Add(1600);
            A1hidden.Add(46);
            A1hidden.Add(-256);
            A1hidden.Add(1632);
            A1hidden.Add(18);
            A1hidden.Add(-96);
            A1hidden.Add(1632);
            A1hidden.Add(44);
            A1hidden.Add(64);
            A1hidden.Add(1696);
            A1hidden.Add(5);
            A1hidden.Add(0);
            A1hidden.Add(1728);
            A1hidden.Add(18);
            A1hidden.Add(-32);
            A1hidden.Add(1824);
            A1hidden.Add(47);

            A1hidden.Add(-448);
            A1hidden.Add(1856);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(1856);
            A1hidden.Add(41);
            A1hidden.Add(96);
            A1hidden.Add(1856);
            A1hidden.Add(46);
            A1hidden.Add(-96);
            A1hidden.Add(1888);
            A1hidden.Add(44);
            A1hidden.Add(0);
            A1hidden.Add(1984);
            A1hidden.Add(51);
            A1hidden.Add(64);
            A1hidden.Add(1984);
            A1hidden.Add(5);

            A1hidden.Add(-448);
            A1hidden.Add(2144);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(2144);
            A1hidden.Add(41);
            A1hidden.Add(-96);
            A1hidden.Add(2144);
            A1hidden.Add(44);
            A1hidden.Add(96);
            A1hidden.Add(2144);
            A1hidden.Add(46);
            A1hidden.Add(-64);
            A1hidden.Add(2208);
            A1hidden.Add(45);
            A1hidden.Add(-96);
            A1hidden.Add(2368);
            A1hidden.Add(44);
            A1hidden.Add(-96);
            A1hidden.Add(2400);
            A1hidden.Add(46);
            A1hidden.Add(64);
            A1hidden.Add(2400);
            A1hidden.Add(46);

            A1hidden.Add(-448);
            A1hidden.Add(2432);
            A1hidden.Add(46);
            A1hidden.Add(-192);
            A1hidden.Add(2432);
            A1hidden.Add(41);
            A1hidden.Add(96);
            A1hidden.Add(2432);
            A1hidden.Add(46);
            A1hidden.Add(-64);
            A1hidden.Add(2464);
            A1hidden.Add(50);
            A1hidden.Add(-448);
            A1hidden.Add(2720);
            A1hidden.Add(46);
            A1hidden.Add(96);
            A1hidden.Add(2720);
            A1hidden.Add(46);
            A1hidden.Add(-448);
            A1hidden.Add(3008);
            A1hidden.Add(28);
            A1hidden.Add(-256);
            A1hidden.Add(3008);
            A1hidden.Add(28);
            // Last triple, at offset 378. Across all groups the list has 381 values, so 127 waves
            // are built.
            A1hidden.Add(-64);
            A1hidden.Add(3008);
            A1hidden.Add(28);
            // Loop counter; it ends at 381.
            int q;

            // Same loop as the other factories. The blank-line groups above have no effect on the
            // offsets it passes, which run continuously 0, 3, 6 and so on up to 378.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                    (int)A1hidden[q + 1]
                    , (int)A1hidden[q]
                    , 3 + ((int)A1hidden[q + 2]),
                    6, q,
                    spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                    explodeBitmap,
                    hitSound, explodeSound,
                    boundingRectangle));
            // The 127 waves go back to the caller in the order they were listed.
            return nLevel;
        }

        public static GameLevel Level08(
             System.Collections.ArrayList spriteBitmaps,
             System.Drawing.Bitmap explodeBitmap,
             System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
             Rectangle boundingRectangle)
        {
            // A separate level built only from the list below.
            GameLevel nLevel = new GameLevel();
            // As in every factory, each complete group of three values makes one wave, and a stray
            // single value would misalign all the groups after it.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();

            // First triple: second argument 64, third argument 32, offset 28 giving index 31. In
            // this list the triples appear in non-decreasing order of their second value.
            A1hidden.Add(32);
            A1hidden.Add(64);
            A1hidden.Add(28);
            A1hidden.Add(224);
            A1hidden.Add(64);
            A1hidden.Add(28);
            A1hidden.Add(32);
            A1hidden.Add(96);
            A1hidden.Add(46);
            A1hidden.Add(384);
            A1hidden.Add(96);
            A1hidden.Add(46);
            A1hidden.Add(544);
            A1hidden.Add(128);
            A1hidden.Add(46);
            A1hidden.Add(576);
            A1hidden.Add(128);
            A1hidden.Add(16);
            A1hidden.Add(672);
            A1hidden.Add(160);
            A1hidden.Add(5);
            A1hidden.Add(736);
            A1hidden.Add(160);
            A1hidden.Add(46);
            A1hidden.Add(608);
            A1hidden.Add(192);
            // An offset of 54 gives index 57, the highest here, so spriteBitmaps must have at
            // least 58 elements for this factory.
            A1hidden.Add(54);
            A1hidden.Add(96);
            A1hidden.Add(224);
            A1hidden.Add(44);
            A1hidden.Add(288);
            A1hidden.Add(224);
            A1hidden.Add(44);
            A1hidden.Add(192);
            A1hidden.Add(256);
            A1hidden.Add(43);
            A1hidden.Add(32);
            A1hidden.Add(384);
            A1hidden.Add(46);
            A1hidden.Add(384);
            A1hidden.Add(384);
            A1hidden.Add(16);
            A1hidden.Add(448);
            A1hidden.Add(416);
            A1hidden.Add(5);
            A1hidden.Add(544);
            A1hidden.Add(416);
            A1hidden.Add(46);
            A1hidden.Add(384);
            A1hidden.Add(448);
            A1hidden.Add(54);
            A1hidden.Add(736);
            A1hidden.Add(448);
            A1hidden.Add(46);
            A1hidden.Add(704);
            A1hidden.Add(480);
            A1hidden.Add(27);
            A1hidden.Add(32);
            A1hidden.Add(672);
            A1hidden.Add(46);
            A1hidden.Add(544);
            A1hidden.Add(704);
            A1hidden.Add(46);
            A1hidden.Add(736);
            A1hidden.Add(736);
            A1hidden.Add(46);
            A1hidden.Add(608);
            A1hidden.Add(864);
            A1hidden.Add(52);
            A1hidden.Add(256);
            A1hidden.Add(928);
            A1hidden.Add(53);
            A1hidden.Add(32);
            A1hidden.Add(960);
            A1hidden.Add(46);
            A1hidden.Add(736);
            A1hidden.Add(1024);
            A1hidden.Add(46);
            A1hidden.Add(32);
            A1hidden.Add(1248);
            A1hidden.Add(46);
            A1hidden.Add(544);
            A1hidden.Add(1280);
            A1hidden.Add(46);
            A1hidden.Add(736);
            A1hidden.Add(1312);
            A1hidden.Add(46);
            // Offset 2, index 5, used by a block of four neighbouring triples. They become four
            // separate waves and are not treated as a group.
            A1hidden.Add(480);
            A1hidden.Add(1376);
            A1hidden.Add(2);
            A1hidden.Add(512);
            A1hidden.Add(1376);
            A1hidden.Add(2);
            A1hidden.Add(480);
            A1hidden.Add(1408);
            A1hidden.Add(2);
            A1hidden.Add(512);
            A1hidden.Add(1408);
            A1hidden.Add(2);
            A1hidden.Add(320);
            A1hidden.Add(1472);
            A1hidden.Add(54);
            A1hidden.Add(384);
            A1hidden.Add(1472);
            A1hidden.Add(5);
            A1hidden.Add(480);
            A1hidden.Add(1472);
            A1hidden.Add(14);
            A1hidden.Add(64);
            A1hidden.Add(1504);
            A1hidden.Add(16);
            A1hidden.Add(224);
            A1hidden.Add(1536);
            A1hidden.Add(16);
            A1hidden.Add(352);
            A1hidden.Add(1568);
            A1hidden.Add(16);
            A1hidden.Add(544);
            A1hidden.Add(1568);
            A1hidden.Add(46);
            A1hidden.Add(704);
            A1hidden.Add(1568);
            A1hidden.Add(27);
            A1hidden.Add(736);
            A1hidden.Add(1600);
            A1hidden.Add(46);
            A1hidden.Add(672);
            A1hidden.Add(1792);
            A1hidden.Add(2);
            A1hidden.Add(704);
            A1hidden.Add(1792);
            A1hidden.Add(2);
            A1hidden.Add(672);
            A1hidden.Add(1824);
            A1hidden.Add(2);
            A1hidden.Add(704);
            A1hidden.Add(1824);
            A1hidden.Add(2);
            A1hidden.Add(544);
            A1hidden.Add(1856);
            A1hidden.Add(46);
            A1hidden.Add(672);
            A1hidden.Add(1856);
            A1hidden.Add(2);
            A1hidden.Add(704);
            A1hidden.Add(1856);
            A1hidden.Add(2);
            A1hidden.Add(672);
            A1hidden.Add(1888);
            A1hidden.Add(2);
            A1hidden.Add(704);
            A1hidden.Add(1888);
            A1hidden.Add(2);
            A1hidden.Add(736);
            A1hidden.Add(1888);
            A1hidden.Add(46);
            A1hidden.Add(672);
            A1hidden.Add(1952);
            A1hidden.Add(14);
            A1hidden.Add(672);
            A1hidden.Add(2048);
            A1hidden.Add(5);
            A1hidden.Add(608);
            A1hidden.Add(2080);
            A1hidden.Add(54);
            // Last triple, at offset 165. The 168 values yield 56 waves.
            A1hidden.Add(544);
            A1hidden.Add(2144);
            A1hidden.Add(16); 
            // Loop counter; it ends at 168.
            int q;

            // Appends one wave per triple in list order. The bitmap for each comes from
            // spriteBitmaps at the same index as the fourth argument.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                    (int)A1hidden[q + 1]
                    , (int)A1hidden[q]
                    , 3 + ((int)A1hidden[q + 2]),
                    6, q,
                    spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                    explodeBitmap,
                    hitSound, explodeSound,
                    boundingRectangle));
            // Returns the 56-wave level.
            return nLevel;
        }


        public static GameLevel Level07(
            System.Collections.ArrayList spriteBitmaps,
            System.Drawing.Bitmap explodeBitmap,
            System.Media.SoundPlayer hitSound, System.Media.SoundPlayer explodeSound,
            Rectangle boundingRectangle)
        {
            // The largest factory: the same triple loop over the longest list in the class.
            GameLevel nLevel = new GameLevel();
            // Offset q holds Ground's third argument, q + 1 its second, and q + 2 the bitmap
            // offset.
            System.Collections.ArrayList A1hidden = new System.Collections.ArrayList();

            // First triple: second argument -128, third argument -256, offset 65 giving index 68,
            // sixth argument 0.
            A1hidden.Add(-256);
            A1hidden.Add(-128);
            A1hidden.Add(65);
            A1hidden.Add(-160);
            A1hidden.Add(-128);
            A1hidden.Add(64);
            A1hidden.Add(32);
            A1hidden.Add(-128);
            A1hidden.Add(64);
            A1hidden.Add(224);
            A1hidden.Add(-128);
            A1hidden.Add(64);
            A1hidden.Add(320);
            A1hidden.Add(-96);
            A1hidden.Add(65);
            A1hidden.Add(-256);
            A1hidden.Add(160);
            A1hidden.Add(63);
            A1hidden.Add(32);
            A1hidden.Add(160);
            A1hidden.Add(63);
            A1hidden.Add(320);
            A1hidden.Add(192);
            A1hidden.Add(65);
            A1hidden.Add(-256);
            A1hidden.Add(256);
            A1hidden.Add(65);
            A1hidden.Add(-160);
            A1hidden.Add(256);
            A1hidden.Add(43);
            A1hidden.Add(32);
            A1hidden.Add(256);
            A1hidden.Add(65);
            A1hidden.Add(256);
            A1hidden.Add(256);
            A1hidden.Add(13);
            A1hidden.Add(-160);
            A1hidden.Add(320);
            A1hidden.Add(44);
            A1hidden.Add(256);
            A1hidden.Add(320);
            A1hidden.Add(13);
            A1hidden.Add(-64);
            A1hidden.Add(416);
            A1hidden.Add(45);
            A1hidden.Add(128);
            A1hidden.Add(448);
            A1hidden.Add(64);
            A1hidden.Add(-160);
            A1hidden.Add(480);
            A1hidden.Add(44);
            A1hidden.Add(-256);
            A1hidden.Add(544);
            A1hidden.Add(65);
            A1hidden.Add(64);
            A1hidden.Add(544);
            A1hidden.Add(65);
            A1hidden.Add(-128);
            A1hidden.Add(608);
            A1hidden.Add(45);
            A1hidden.Add(-160);
            A1hidden.Add(736);
            A1hidden.Add(44);
            A1hidden.Add(-256);
            A1hidden.Add(832);
            A1hidden.Add(63);
            A1hidden.Add(96);
            A1hidden.Add(832);
            A1hidden.Add(63);
            A1hidden.Add(-256);
            A1hidden.Add(928);
            A1hidden.Add(62);
            A1hidden.Add(0);
            A1hidden.Add(928);
            A1hidden.Add(45);
            A1hidden.Add(96);
            A1hidden.Add(928);
            A1hidden.Add(62);
            A1hidden.Add(-160);
            A1hidden.Add(992);
            A1hidden.Add(44);
            A1hidden.Add(-128);
            A1hidden.Add(1056);
            A1hidden.Add(45);
            A1hidden.Add(-256);
            A1hidden.Add(1216);
            A1hidden.Add(63);
            A1hidden.Add(-128);
            A1hidden.Add(1216);
            A1hidden.Add(44);
            A1hidden.Add(96);
            A1hidden.Add(1216);
            A1hidden.Add(63);
            A1hidden.Add(-256);
            A1hidden.Add(1312);
            A1hidden.Add(62);
            A1hidden.Add(96);
            A1hidden.Add(1312);
            A1hidden.Add(62);
            A1hidden.Add(0);
            A1hidden.Add(1344);
            A1hidden.Add(45);
            A1hidden.Add(-128);
            A1hidden.Add(1472);
            A1hidden.Add(44);
            A1hidden.Add(-64);
            A1hidden.Add(1536);
            A1hidden.Add(45);
            A1hidden.Add(-256);
            A1hidden.Add(1600);
            A1hidden.Add(62);
            A1hidden.Add(96);
            A1hidden.Add(1600);
            A1hidden.Add(62);
            A1hidden.Add(-128);
            A1hidden.Add(1728);
            A1hidden.Add(44);
            A1hidden.Add(0);
            A1hidden.Add(1760);
            A1hidden.Add(45);
            A1hidden.Add(-256);
            A1hidden.Add(1888);
            A1hidden.Add(63);
            A1hidden.Add(96);
            A1hidden.Add(1888);
            A1hidden.Add(63);
            A1hidden.Add(-256);
            A1hidden.Add(1984);
            A1hidden.Add(62);
            A1hidden.Add(-160);
            A1hidden.Add(1984);
            A1hidden.Add(44);
            A1hidden.Add(-128);
            A1hidden.Add(1984);
            A1hidden.Add(45);
            A1hidden.Add(96);
            A1hidden.Add(1984);
            A1hidden.Add(62);
            A1hidden.Add(-128);
            A1hidden.Add(2240);
            A1hidden.Add(44);
            A1hidden.Add(-256);
            A1hidden.Add(2272);
            A1hidden.Add(62);
            A1hidden.Add(-64);
            A1hidden.Add(2272);
            A1hidden.Add(45);
            A1hidden.Add(96);
            A1hidden.Add(2272);
            A1hidden.Add(65);
            A1hidden.Add(192);
            A1hidden.Add(2336);
            A1hidden.Add(64);
            A1hidden.Add(384);
            A1hidden.Add(2336);
            A1hidden.Add(64);
            A1hidden.Add(576);
            A1hidden.Add(2336);
            A1hidden.Add(65);
            A1hidden.Add(-256);
            A1hidden.Add(2560);
            A1hidden.Add(62);
            A1hidden.Add(192);
            A1hidden.Add(2560);
            A1hidden.Add(4);
            A1hidden.Add(384);
            A1hidden.Add(2560);
            A1hidden.Add(4);
            A1hidden.Add(576);
            A1hidden.Add(2624);
            A1hidden.Add(65);
            A1hidden.Add(-256);
            A1hidden.Add(2848);
            A1hidden.Add(63);
            A1hidden.Add(224);
            A1hidden.Add(2880);
            A1hidden.Add(63);
            A1hidden.Add(480);
            A1hidden.Add(2880);
            A1hidden.Add(63);
            A1hidden.Add(-160);
            A1hidden.Add(2912);
            A1hidden.Add(64);
            A1hidden.Add(32);
            A1hidden.Add(2912);
            A1hidden.Add(64);
            A1hidden.Add(224);
            A1hidden.Add(2976);
            A1hidden.Add(62);
            A1hidden.Add(416);
            A1hidden.Add(2976);
            A1hidden.Add(2);
            A1hidden.Add(448);
            A1hidden.Add(2976);
            A1hidden.Add(2);
            A1hidden.Add(480);
            A1hidden.Add(2976);
            A1hidden.Add(62);
            A1hidden.Add(416);
            A1hidden.Add(3008);
            A1hidden.Add(2);
            A1hidden.Add(448);
            A1hidden.Add(3008);
            A1hidden.Add(2);
            A1hidden.Add(320);
            A1hidden.Add(3136);
            A1hidden.Add(59);
            A1hidden.Add(352);
            A1hidden.Add(3136);
            A1hidden.Add(59);
            A1hidden.Add(384);
            A1hidden.Add(3136);
            A1hidden.Add(59);
            A1hidden.Add(416);
            A1hidden.Add(3136);
            A1hidden.Add(59);
            A1hidden.Add(448);
            A1hidden.Add(3136);
            A1hidden.Add(59);
            A1hidden.Add(320);
            A1hidden.Add(3168);
            A1hidden.Add(59);
            A1hidden.Add(352);
            A1hidden.Add(3168);
            A1hidden.Add(59);
            A1hidden.Add(384);
            A1hidden.Add(3168);
            A1hidden.Add(59);
            A1hidden.Add(416);
            A1hidden.Add(3168);
            A1hidden.Add(59);
            A1hidden.Add(448);
            A1hidden.Add(3168);
            A1hidden.Add(59);
            A1hidden.Add(224);
            A1hidden.Add(3264);
            A1hidden.Add(62);
            A1hidden.Add(480);
            A1hidden.Add(3264);
            A1hidden.Add(62);
            A1hidden.Add(672);
            A1hidden.Add(3264);
            // An offset of 67 gives index 70. This and the matching value in the first factory are
            // the largest indexes in the class, so spriteBitmaps needs at least 71 elements for
            // either of them.
            A1hidden.Add(67);
            A1hidden.Add(864);
            A1hidden.Add(3264);
            A1hidden.Add(67);
            A1hidden.Add(672);
            A1hidden.Add(3360);
            A1hidden.Add(66);
            A1hidden.Add(960);
            A1hidden.Add(3360);
            A1hidden.Add(66);
            A1hidden.Add(224);
            A1hidden.Add(3552);
            A1hidden.Add(62);
            A1hidden.Add(480);
            A1hidden.Add(3552);
            A1hidden.Add(67);
            A1hidden.Add(672);
            A1hidden.Add(3552);
            A1hidden.Add(61);
            A1hidden.Add(768);
            A1hidden.Add(3552);
            A1hidden.Add(4);
            A1hidden.Add(960);
            A1hidden.Add(3552);
            A1hidden.Add(61);
            A1hidden.Add(1056);
            A1hidden.Add(3552);
            A1hidden.Add(67);
            A1hidden.Add(1248);
            A1hidden.Add(3552);
            A1hidden.Add(66);
            A1hidden.Add(480);
            A1hidden.Add(3648);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(3648);
            A1hidden.Add(60);
            A1hidden.Add(1344);
            A1hidden.Add(3648);
            A1hidden.Add(67);
            A1hidden.Add(1536);
            A1hidden.Add(3648);
            A1hidden.Add(67);
            A1hidden.Add(480);
            A1hidden.Add(3680);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(3680);
            A1hidden.Add(60);
            A1hidden.Add(480);
            A1hidden.Add(3712);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(3712);
            A1hidden.Add(60);
            A1hidden.Add(480);
            A1hidden.Add(3744);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(3744);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(3744);
            A1hidden.Add(66);
            A1hidden.Add(480);
            A1hidden.Add(3776);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(3776);
            A1hidden.Add(60);
            A1hidden.Add(480);
            A1hidden.Add(3808);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(3808);
            A1hidden.Add(60);
            A1hidden.Add(224);
            A1hidden.Add(3840);
            A1hidden.Add(61);
            A1hidden.Add(480);
            A1hidden.Add(3840);
            A1hidden.Add(60);
            A1hidden.Add(512);
            A1hidden.Add(3840);
            A1hidden.Add(60);
            A1hidden.Add(1056);
            A1hidden.Add(3840);
            A1hidden.Add(4);
            A1hidden.Add(480);
            A1hidden.Add(3872);
            A1hidden.Add(61);
            A1hidden.Add(672);
            A1hidden.Add(3872);
            // The offset -1 maps to index 2. It sits among triples that mostly use offsets in the
            // sixties.
            A1hidden.Add(-1);
            A1hidden.Add(768);
            A1hidden.Add(3872);
            A1hidden.Add(67);
            A1hidden.Add(960);
            A1hidden.Add(3872);
            A1hidden.Add(61);
            A1hidden.Add(1344);
            A1hidden.Add(3904);
            A1hidden.Add(4);
            A1hidden.Add(224);
            A1hidden.Add(3936);
            A1hidden.Add(61);
            A1hidden.Add(1632);
            A1hidden.Add(3936);
            A1hidden.Add(66);
            A1hidden.Add(288);
            A1hidden.Add(3968);
            A1hidden.Add(67);
            A1hidden.Add(480);
            A1hidden.Add(3968);
            A1hidden.Add(67);
            A1hidden.Add(672);
            A1hidden.Add(3968);
            A1hidden.Add(67);
            A1hidden.Add(864) ;
            A1hidden.Add(3968);
            A1hidden.Add(67);
            A1hidden.Add(1248);
            A1hidden.Add(4032);
            A1hidden.Add(66);
            A1hidden.Add(960);
            A1hidden.Add(4064);
            A1hidden.Add(66);
            A1hidden.Add(1568);
            A1hidden.Add(4064);
            A1hidden.Add(51);
            A1hidden.Add(1536);
            A1hidden.Add(4128);
            A1hidden.Add(66);
            A1hidden.Add(1056);
            A1hidden.Add(4160);
            A1hidden.Add(67);
            A1hidden.Add(1248);
            A1hidden.Add(4224);
            A1hidden.Add(61);
            A1hidden.Add(1248);
            A1hidden.Add(4320); 
            A1hidden.Add(63);
            A1hidden.Add(1536);
            A1hidden.Add(4320);
            A1hidden.Add(63);
            A1hidden.Add(1472);
            A1hidden.Add(4384);
            A1hidden.Add(2);
            A1hidden.Add(1504);
            A1hidden.Add(4384);
            A1hidden.Add(2);
            A1hidden.Add(1248);
            A1hidden.Add(4416);
            A1hidden.Add(62);
            A1hidden.Add(1472);
            A1hidden.Add(4416);
            A1hidden.Add(2);
            A1hidden.Add(1504);
            A1hidden.Add(4416);
            A1hidden.Add(2);
            A1hidden.Add(1536);
            A1hidden.Add(4416);
            A1hidden.Add(62);
            A1hidden.Add(1504);
            A1hidden.Add(4512);
            A1hidden.Add(27);
            A1hidden.Add(1504);
            A1hidden.Add(4672);
            A1hidden.Add(27);
            A1hidden.Add(1248);
            A1hidden.Add(4704);
            A1hidden.Add(62);
            A1hidden.Add(1536);
            A1hidden.Add(4704);
            A1hidden.Add(62);
            A1hidden.Add(1504);
            A1hidden.Add(4832);
            A1hidden.Add(27);
            A1hidden.Add(1248);
            A1hidden.Add(4992);
            A1hidden.Add(62);
            A1hidden.Add(1344);
            A1hidden.Add(4992);
            // A long run of triples with offset 59, each mapping to index 62, sets many adjacent
            // waves. Each one gets its own triple offset as its sixth argument.
            A1hidden.Add(59);
            A1hidden.Add(1376);
            A1hidden.Add(4992);
            A1hidden.Add(59);
            A1hidden.Add(1408);
            A1hidden.Add(4992);
            A1hidden.Add(59);
            A1hidden.Add(1440);
            A1hidden.Add(4992);
            A1hidden.Add(59);
            A1hidden.Add(1472);
            A1hidden.Add(4992);
            A1hidden.Add(59);
            A1hidden.Add(1504);
            A1hidden.Add(4992);
            A1hidden.Add(59);
            A1hidden.Add(1536);
            A1hidden.Add(4992);
            A1hidden.Add(62);
            A1hidden.Add(1344);
            A1hidden.Add(5024);
            A1hidden.Add(59);
            A1hidden.Add(1376);
            A1hidden.Add(5024);
            A1hidden.Add(59);
            A1hidden.Add(1408);
            A1hidden.Add(5024);
            A1hidden.Add(51);
            A1hidden.Add(1472);
            A1hidden.Add(5024);
            A1hidden.Add(59);
            A1hidden.Add(1504);
            A1hidden.Add(5024);
            A1hidden.Add(59);
            A1hidden.Add(1344);
            A1hidden.Add(5056);
            A1hidden.Add(59);
            A1hidden.Add(1376);
            A1hidden.Add(5056);
            A1hidden.Add(59);
            A1hidden.Add(1472);
            A1hidden.Add(5056);
            A1hidden.Add(59);
            A1hidden.Add(1504);
            A1hidden.Add(5056);
            A1hidden.Add(59);
            A1hidden.Add(1344);
            A1hidden.Add(5088);
            A1hidden.Add(59);
            A1hidden.Add(1376);
            A1hidden.Add(5088);
            A1hidden.Add(59);
            A1hidden.Add(1408);
            A1hidden.Add(5088);
            A1hidden.Add(59);
            A1hidden.Add(1440);
            A1hidden.Add(5088);
            A1hidden.Add(59);
            A1hidden.Add(1472);
            A1hidden.Add(5088);
            A1hidden.Add(59);
            A1hidden.Add(1504);
            A1hidden.Add(5088);
            A1hidden.Add(59);
            A1hidden.Add(2016);
            A1hidden.Add(5088);
            A1hidden.Add(67);
            A1hidden.Add(2208);
            A1hidden.Add(5088);
            A1hidden.Add(67);
            A1hidden.Add(1504);
            A1hidden.Add(5120);
            A1hidden.Add(27);
            A1hidden.Add(2016);
            A1hidden.Add(5184);
            A1hidden.Add(66);
            A1hidden.Add(2304);
            A1hidden.Add(5184);
            A1hidden.Add(66);
            A1hidden.Add(2240);
            A1hidden.Add(5248);
            A1hidden.Add(18);
            A1hidden.Add(1248);
            A1hidden.Add(5280);
            A1hidden.Add(62);
            A1hidden.Add(1536);
            A1hidden.Add(5280);
            A1hidden.Add(62);
            A1hidden.Add(1376);
            A1hidden.Add(5344);
            A1hidden.Add(50);
            A1hidden.Add(2240);
            A1hidden.Add(5344);
            A1hidden.Add(20);
            A1hidden.Add(2016);
            A1hidden.Add(5376);
            A1hidden.Add(66);
            A1hidden.Add(2304);
            A1hidden.Add(5376);
            A1hidden.Add(66);
            A1hidden.Add(1632);
            A1hidden.Add(5472);
            A1hidden.Add(67);
            A1hidden.Add(1824);
            A1hidden.Add(5472);
            A1hidden.Add(67);
            A1hidden.Add(2400);
            A1hidden.Add(5472);
            A1hidden.Add(67);
            A1hidden.Add(2592);
            A1hidden.Add(5472);
            A1hidden.Add(67);
            A1hidden.Add(2784);
            A1hidden.Add(5472);
            A1hidden.Add(66);
            A1hidden.Add(1248);
            A1hidden.Add(5568);
            A1hidden.Add(62);
            A1hidden.Add(1536);
            A1hidden.Add(5568);
            A1hidden.Add(60);
            A1hidden.Add(1568);
            A1hidden.Add(5568);
            A1hidden.Add(60);
            A1hidden.Add(1600);
            A1hidden.Add(5568);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(5568);
            A1hidden.Add(60);
            A1hidden.Add(1760);
            A1hidden.Add(5568);
            A1hidden.Add(35);
            A1hidden.Add(1824);
            A1hidden.Add(5568);
            A1hidden.Add(24);
            A1hidden.Add(2464);
            A1hidden.Add(5568);
            A1hidden.Add(25);
            A1hidden.Add(1536);
            A1hidden.Add(5600);
            A1hidden.Add(60);
            A1hidden.Add(1568);
            A1hidden.Add(5600);
            A1hidden.Add(18);
            A1hidden.Add(1632);
            A1hidden.Add(5600);
            A1hidden.Add(60);
            A1hidden.Add(1536);
            A1hidden.Add(5632);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(5632);
            A1hidden.Add(60);
            A1hidden.Add(2720);
            A1hidden.Add(5632);
            A1hidden.Add(13);
            A1hidden.Add(1536);
            A1hidden.Add(5664);
            A1hidden.Add(60);
            A1hidden.Add(1568);
            A1hidden.Add(5664);
            A1hidden.Add(60);
            A1hidden.Add(1600);
            A1hidden.Add(5664);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(5664);
            A1hidden.Add(60);
            A1hidden.Add(2716);
            A1hidden.Add(5664);
            A1hidden.Add(37);
            A1hidden.Add(1536);
            A1hidden.Add(5696);
            A1hidden.Add(60);
            A1hidden.Add(1568);
            A1hidden.Add(5696);
            A1hidden.Add(60);
            A1hidden.Add(1600);
            A1hidden.Add(5696);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(5696);
            A1hidden.Add(60);
            A1hidden.Add(2720);
            A1hidden.Add(5696);
            A1hidden.Add(13);
            A1hidden.Add(2784);
            A1hidden.Add(5696);
            A1hidden.Add(66);
            A1hidden.Add(1536);
            A1hidden.Add(5728);
            A1hidden.Add(60);
            A1hidden.Add(1568);
            A1hidden.Add(5728);
            A1hidden.Add(60);
            A1hidden.Add(1600);
            A1hidden.Add(5728);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(5728);
            A1hidden.Add(60);
            A1hidden.Add(1536);
            A1hidden.Add(5760);
            A1hidden.Add(60);
            A1hidden.Add(1568);
            A1hidden.Add(5760);
            A1hidden.Add(18);
            A1hidden.Add(1632);
            A1hidden.Add(5760);
            A1hidden.Add(60);
            A1hidden.Add(1536);
            A1hidden.Add(5792);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(5792);
            A1hidden.Add(60);
            A1hidden.Add(1760);
            A1hidden.Add(5792);
            A1hidden.Add(34);
            A1hidden.Add(1536);
            A1hidden.Add(5824);
            A1hidden.Add(60);
            A1hidden.Add(1568);
            A1hidden.Add(5824);
            A1hidden.Add(60);
            A1hidden.Add(1600);
            A1hidden.Add(5824);
            A1hidden.Add(60);
            A1hidden.Add(1632);
            A1hidden.Add(5824);
            A1hidden.Add(60);
            A1hidden.Add(1760);
            A1hidden.Add(5824);
            A1hidden.Add(36);
            A1hidden.Add(1824);
            A1hidden.Add(5824);
            A1hidden.Add(67);
            A1hidden.Add(2016);
            A1hidden.Add(5824);
            A1hidden.Add(66);
            A1hidden.Add(2304);
            A1hidden.Add(5824);
            A1hidden.Add(66);
            A1hidden.Add(2400);
            A1hidden.Add(5824);
            A1hidden.Add(67);
            A1hidden.Add(2592);
            A1hidden.Add(5824);
            A1hidden.Add(67);
            A1hidden.Add(1248);
            A1hidden.Add(5856);
            A1hidden.Add(67);
            A1hidden.Add(1440);
            A1hidden.Add(5856);
            A1hidden.Add(67);
            A1hidden.Add(1632);
            A1hidden.Add(5856);
            A1hidden.Add(67);
            A1hidden.Add(2240);
            A1hidden.Add(5856);
            A1hidden.Add(22);
            A1hidden.Add(2016);
            A1hidden.Add(6016);
            A1hidden.Add(66);
            A1hidden.Add(2304);
            A1hidden.Add(6016);
            A1hidden.Add(66);
            A1hidden.Add(2240);
            A1hidden.Add(6080);
            A1hidden.Add(18);
            A1hidden.Add(2016);
            A1hidden.Add(6208);
            A1hidden.Add(67);
            // Last triple, at offset 699. The 702 values make 234 waves, so every query on this
            // level can walk up to 234 waves when nothing matches.
            A1hidden.Add(2208);
            A1hidden.Add(6208) ;
            A1hidden.Add(67);
            // Loop counter; it finishes at 702.
            int q;
            // The same loop as in every factory: bounded by Count - 2, stepping by 3, with the
            // offset plus 3 used both as an argument and as the bitmap index.
            for (q = 0; q < A1hidden.Count - 2; q = q + 3)
                nLevel.Waves.Add(AttackWave.Ground(1,
                (int)A1hidden[q + 1]
                , (int)A1hidden[q]
                , 3 + ((int)A1hidden[q + 2]),
                6, q,
                spriteBitmaps[3 + ((int)A1hidden[q + 2])] as Bitmap,
                explodeBitmap,
                hitSound, explodeSound,
                boundingRectangle));
            // The level returns holding all 234 waves in list order, ready for the instance
            // methods above.
            return nLevel;
        }
    }
}
