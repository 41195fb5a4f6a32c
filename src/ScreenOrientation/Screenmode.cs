/*
 * Sets the screen orientation through a fixed-size DEVMODEW byte buffer. devicemodeW exposes each
 * DEVMODEW member as a property that reads or writes a fixed byte offset in that buffer.
 * ScreenMode.ChangeMode fills only the orientation member, marks it in the field mask and hands
 * the raw bytes to the Windows CE coredll.dll ChangeDisplaySettingsEx entry point. The native
 * result code comes back as the name of the CDSRet value.
 */
using System;
using System.Runtime.InteropServices;

namespace ScreenOrientation
{
     /// <summary>
     /// Holds a DEVMODEW as a 192-byte buffer rather than a marshalled struct, so the exact bytes
     /// in Data are what the native call receives; every property below is a typed view over one
     /// slice of that buffer.
     /// </summary>
     public class devicemodeW : SelfMarshalledStruct
     {
        public devicemodeW()
            : base(192)
        {
            // The native side reads the structure size from this member, so it is filled from the
            // real buffer length (192) as soon as the buffer exists.
            dmSize = (ushort)Data.Length; // make sure its set to data length
        }

        // highlevel access
        public string dmDeviceName
        {
            get { return GetStringUni(0, 64); }
            set { SetStringUni(value, 0, 64); }
        }

        public ushort dmSpecVersion
        {
            get { return GetUInt16(64); }
            set { SetUInt16(64, value); }
        }

        public ushort dmDriverVersion
        {
            get { return GetUInt16(66); }
            set { SetUInt16(66, value); }
        }

        public ushort dmSize
        {
            get { return GetUInt16(68); }
            set { SetUInt16(68, value); }
        }

        public ushort dmDriverExtra
        {
            get { return GetUInt16(70); }
            set { SetUInt16(70, value); }
        }

        /// <summary>
        /// Bit mask telling the display driver which of the following members carry meaningful
        /// values; members whose bit is clear are not applied.
        /// </summary>
        public DM_Fields dmFields
        {
            get { return (DM_Fields)GetUInt32(72); }
            set { SetUInt32(72, (uint)value); }
        }

        public DM_Orient dmOrientation
        {
            get { return (DM_Orient)GetInt16(76); }
            set { SetInt16(76, (short)value); }
        }
        public short dmPaperSize
        {
            get { return GetInt16(78); }
            set { SetInt16(78, value); }
        }

        public short dmPaperLength
        {
            get { return GetInt16(80); }
            set { SetInt16(80, value); }
        }

        public short dmPaperWidth
        {
            get { return GetInt16(82); }
            set { SetInt16(82, value); }
        }

        public short dmScale
        {
            get { return GetInt16(84); }
            set { SetInt16(84, value); }
        }

        public short dmCopies
        {
            get { return GetInt16(86); }
            set { SetInt16(86, value); }
        }
        public short dmDefaultSource
        {
            get { return GetInt16(88); }
            set { SetInt16(88, value); }
        }

        public short dmPrintQuality
        {
            get { return GetInt16(90); }
            set { SetInt16(90, value); }
        }

        public short dmColor
        {
            get { return GetInt16(92); }
            set { SetInt16(92, value); }
        }

        public short dmDuplex
        {
            get { return GetInt16(94); }
            set { SetInt16(94, value); }
        }

        public short dmYResolution
        {
            get { return GetInt16(96); }
            set { SetInt16(96, value); }
        }

        public short dmTTOption
        {
            get { return GetInt16(98); }
            set { SetInt16(98, value); }
        }

        public short dmCollate
        {
            get { return GetInt16(100); }
            set { SetInt16(100, value); }
        }

        /// <summary>
        /// Second text member, placed after the fourteen 2-byte members that run from offset 76 up
        /// to offset 100.
        /// </summary>
        public string dmFormName
        {
            get { return GetStringUni(102, 64); }
            set { SetStringUni(value, 102, 64); }
        }

        public ushort dmLogPixels
        {
            get { return GetUInt16(166); }
            set { SetUInt16(166, value); }
        }

        public uint dmBitsPerPel
        {
            get { return GetUInt32(168); }
            set { SetUInt32(168, value); }
        }

        public uint dmPelsWidth
        {
            get { return GetUInt32(172); }
            set { SetUInt32(172, value); }
        }

        public uint dmPelsHeight
        {
            get { return GetUInt32(176); }
            set { SetUInt32(176, value); }
        }

        public uint dmDisplayFlags
        {
            get { return GetUInt32(180); }
            set { SetUInt32(180, value); }
        }

        public uint dmDisplayFrequency
        {
            get { return GetUInt32(184); }
            set { SetUInt32(184, value); }
        }

        /// <summary>
        /// Last member: a 4-byte value at offset 188 ends at byte 192, which is exactly the size
        /// passed to the base constructor, so the whole layout fits the buffer with nothing left
        /// over.
        /// </summary>
        public DMD dmDisplayOrientation
        {
            get { return (DMD)GetUInt32(188); }
            set { SetUInt32(188, (uint)value); }
        }

     }



        public class ScreenMode
        {
            /// <summary>
            /// Binds to the Windows CE display API; the DEVMODEW goes across as a plain byte array,
            /// which is why devicemodeW keeps its data as bytes.
            /// </summary>
            [DllImport("coredll.dll", EntryPoint = "ChangeDisplaySettingsEx")]
            internal static extern CDSRet ChangeDisplaySettingsEx(string lpszDeviceName, byte[] lpDevMode, IntPtr hwnd, CDSFlags dwflags,IntPtr lParam);

            /// <summary>
            /// Rotates the display to 0, 90, 180 or 270 degrees and returns the CDSRet name of the
            /// native result, for example the success value's name when the rotation is accepted.
            /// </summary>
            public string ChangeMode(int degree)
            {
                 devicemodeW Settings = new devicemodeW();
                 // Only the orientation bit is set, so the other members left in the buffer are
                 // not applied by the driver.
                 Settings.dmFields = DM_Fields.DM_DISPLAYORIENTATION;

                 // A degree outside 0, 90, 180 and 270 matches no branch, so the orientation
                 // member keeps whatever the fresh buffer held and the call is still made.
                 if (degree == 0)
                 {
                     Settings.dmDisplayOrientation = DMD.DMDO_0;
                 }
                 else if (degree == 90)
                 {
                     Settings.dmDisplayOrientation = DMD.DMDO_90;
                 }
                 else if (degree == 180)
                 {
                     Settings.dmDisplayOrientation = DMD.DMDO_180;
                 }
                 else if (degree == 270)
                 {
                     Settings.dmDisplayOrientation = DMD.DMDO_270;
                 }
                 
                 // A null device name targets the primary display and a flags value of 0 asks for
                 // the change to take effect now; the window handle and lParam are unused, so both
                 // pass IntPtr.Zero.
                 CDSRet hr = ScreenMode.ChangeDisplaySettingsEx(null, Settings.Data, IntPtr.Zero, (CDSFlags)0,IntPtr.Zero);
                 return hr.ToString();
            }
        }
    }
