using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// Big-endian helpers: BitConverter follows host byte order, so bytes are reversed, assuming a
    /// little-endian host.
    /// </summary>
    static class IoMemIo // IOメモリI/O
    {
        // uint from list<be16>
        public static UInt32 UInt32FromBe32(IEnumerable<byte> bytes)
        {
            // Needs at least four bytes, or BitConverter throws.
            return BitConverter.ToUInt32(bytes.Reverse().ToArray(), 0);
        }
        public static Int16 Int16FromBe16(IEnumerable<byte> bytes)
        {
            return BitConverter.ToInt16(bytes.Reverse().ToArray(), 0);
        }

        // list<be16> from uint
        public static List<byte> Be32From(UInt32 value)
        {
            return BitConverter.GetBytes((UInt32)value).Reverse().ToList();
        }
        public static List<byte> Be16From(UInt16 value)
        {
            return BitConverter.GetBytes((UInt16)value).Reverse().ToList();
        }

        // list<be16> from 1byte,(uint)2,4byte
        public static List<byte> BeFrom(byte value)
        {
            return new List<byte> { (byte)value };
        }
        public static List<byte> BeFrom(UInt16 value)
        {
            return Be16From(value);
        }
    }
}
