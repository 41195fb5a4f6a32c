/*
 * Declares ship states: three visible variants (right, left, center), hit, exploding, invisible.
 */
using System.Media;

namespace StarLight
    {
    public enum ShipSpriteStates
        {
        visibleright,visibleleft,visiblecenter, hit, exploding, invisible
        }
    }
