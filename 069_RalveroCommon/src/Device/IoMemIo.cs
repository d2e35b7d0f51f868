/*
 * Converts between big-endian byte sequences and 16/32-bit integers, and packs bool lists into
 * bytes, for PLC data exchanged as raw bytes.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Ralvero.Common.Device
{
    static class IoMemIo // IOメモリI/O
    {
        // uint from list<be16>
        public static UInt32 UInt32FromBe32(this IEnumerable<byte> bytes)
        {
            // Reversing lets BitConverter, reading in host order, treat the first input byte as
            // most significant on a little-endian host; fewer than four bytes throws.
            return BitConverter.ToUInt32(bytes.Reverse().ToArray(), 0);
        }
        public static Int16 Int16FromBe16(this IEnumerable<byte> bytes)
        {
            return BitConverter.ToInt16(bytes.Reverse().ToArray(), 0);
        }
        public static UInt16 UInt16FromBe16(this IEnumerable<byte> bytes)
        {
            return BitConverter.ToUInt16(bytes.Reverse().ToArray(), 0);
        }

        // bits packed eight to a byte, the first bit in the lowest (lsbFirst) or highest bit;
        // a last part byte is padded with 0
        public static List<byte> BitsToBytes(IList<bool> bits, bool lsbFirst)
        {
            // Example: bits 1,0,0,0,0,0,0,0,1 give 0x01,0x01 with lsbFirst and 0x80,0x80 without.
            // An empty list gives an empty result.
            var ret = new List<byte>();
            for (int i = 0; i < bits.Count; i++)
            {
                if (i % 8 == 0) { ret.Add(0); }
                if (bits[i]) { ret[ret.Count - 1] |= (byte)(1 << (lsbFirst ? i % 8 : 7 - i % 8)); }
            }
            return ret;
        }

        // list<be16> from uint
        public static List<byte> Be32From(UInt32 value)
        {
            // Same reversal as the readers: 0x1234 becomes 0x12,0x34.
            return BitConverter.GetBytes(value).AsEnumerable().Reverse().ToList();
        }
        public static List<byte> Be16From(UInt16 value)
        {
            return BitConverter.GetBytes(value).AsEnumerable().Reverse().ToList();
        }

        // list<be16> from 1byte,(uint)2,4byte
        public static List<byte> BeFrom(this byte value)
        {
            // A single byte needs no reordering.
            return new List<byte> { value };
        }
        public static List<byte> BeFrom(this UInt16 value)
        {
            return Be16From(value);
        }
    }
}
