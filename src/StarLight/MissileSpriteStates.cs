/*
 * Declares missile states: loaded, or flying right, left or center.
 */
namespace StarLight
    {
    public enum MissileSpriteStates
        {
        loaded, flyingright,flyingleft,flyingcenter
        }
    }
