/*
 * Declares four alien sprite states: exploding, hit, visible and invisible.
 */
namespace StarLight
    {
    public enum AlienSpriteStates
        {
        exploding,hit, visible, invisible
        }
    }
