using System;
using System.Windows.Forms;
using System.Runtime;

namespace ScreenOrientation
{
    /// <summary>
    /// Values must equal the Win32 flags of the same names, so never renumber them.
    /// </summary>
    internal enum CDSFlags :int
    {
        CDS_TEST = 0x00000002,
        //CDS_TEST or use 2;
        CDS_VIDEOPARAMETERS = 0x00000020,
        //CDS_VIDEOPARAMETERS or use 32;
        CDS_RESET = 0x40000000
        //CDS_RESET or use 1073741824;
    };
    [Flags]
    public enum DMD : int
    {
        DMDO_0 = 0,
        //DMDO_0 or use 0
        DMDO_90 = 1,
        //DMDO_90 or use 1
        DMDO_180 = 2,
        //DMDO_180 or use 2
        DMDO_270 = 4
        //DMDO_270 or use 4
    };

    public enum DM_Orient :int
    {
        DMORIENT_PORTRAIT = 1,
        DMORIENT_LANDSCAPE = 2
    };

    /// <summary>
    /// Each member is a single bit, so they can be ORed into one fields mask.
    /// </summary>
    public enum DM_Fields :int
    {
        DM_DISPLAYORIENTATION = 0x00800000,
        // DM_DISPLAYORIENTATION or use 8388608
        DM_DISPLAYQUERYORIENTATION =  0x01000000
        // DM_DISPLAYQUERYORIENTATION or use 16777216
    };
}
