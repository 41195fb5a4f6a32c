/*
 * Declares building sprite states, the same four values as for aliens.
 */
using System.Timers;
using System.Media;


namespace StarLight
    {
    public enum BuildingSpriteStates
        {
        exploding,hit, visible, invisible
        }
    }
