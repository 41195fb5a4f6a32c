// Stand-in for the phone's G-sensor library (not served by any package registry): a phone held
// still in the pose that MissileSprite calls level flight, X -4 and Y 2.
namespace Sensors
{
    public struct GVector
    {
        public double X;
        public double Y;
    }

    public interface IGSensor
    {
        GVector GetGVector();
    }

    public static class GSensorFactory
    {
        public static IGSensor CreateGSensor()
        {
            return new StillPhone();
        }

        private class StillPhone : IGSensor
        {
            public GVector GetGVector()
            {
                return new GVector { X = -4, Y = 2 };
            }
        }
    }
}
