using System;
using System.Text;

namespace ScreenOrientation
{
    /// <summary>
    /// A native structure kept as its raw bytes, so that it can be handed to native code as a
    /// byte array. Every value is read and written little-endian at a byte offset.
    /// </summary>
    public class SelfMarshalledStruct
    {
        public byte[] Data;

        public SelfMarshalledStruct(int size)
        {
            Data = new byte[size];
        }

        public ushort GetUInt16(int offset)
        {
            return (ushort)(Data[offset] | (Data[offset + 1] << 8));
        }

        public void SetUInt16(int offset, ushort value)
        {
            Data[offset] = (byte)value;
            Data[offset + 1] = (byte)(value >> 8);
        }

        public short GetInt16(int offset)
        {
            return (short)GetUInt16(offset);
        }

        public void SetInt16(int offset, short value)
        {
            SetUInt16(offset, (ushort)value);
        }

        public uint GetUInt32(int offset)
        {
            return (uint)(Data[offset] | (Data[offset + 1] << 8) | (Data[offset + 2] << 16) | (Data[offset + 3] << 24));
        }

        public void SetUInt32(int offset, uint value)
        {
            SetUInt16(offset, (ushort)value);
            SetUInt16(offset + 2, (ushort)(value >> 16));
        }

        /// <summary>
        /// UTF-16 text in a field of size bytes, up to its first zero character.
        /// </summary>
        public string GetStringUni(int offset, int size)
        {
            string text = Encoding.Unicode.GetString(Data, offset, size);
            int end = text.IndexOf('\0');
            return end < 0 ? text : text.Substring(0, end);
        }

        /// <summary>
        /// Writes the text as UTF-16 into a field of size bytes, cut to fit and padded with zeros.
        /// </summary>
        public void SetStringUni(string value, int offset, int size)
        {
            Array.Clear(Data, offset, size);
            byte[] text = Encoding.Unicode.GetBytes(value ?? "");
            Array.Copy(text, 0, Data, offset, Math.Min(text.Length, size));
        }
    }
}
