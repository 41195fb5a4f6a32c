/*
 * Declares unit states, the same four values as aliens and buildings.
 */
using System.Timers;
using System.Media;

namespace StarLight
    {
    public enum unitSpriteStates
        {
        exploding, hit, visible, invisible
        }
    }
