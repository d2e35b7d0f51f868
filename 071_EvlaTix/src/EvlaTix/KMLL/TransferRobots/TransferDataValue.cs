/*
 * Decodes one data point from a received byte list into a float value. Parse uses the bit reader
 * for Byte types and the word reader for numeric types, and returns null for Unknown types. On any
 * exception it hands the exception to SetErr and returns null. The start index is a bit position
 * for bits and an address position for numbers.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;
using EvlaTix.KMLL.FanucRobot;
using EvlaTix.NcLib;

namespace EvlaTix.KMLL.TransferRobots
{
    public class TransferDataValue
    {
        public TransferDataInfo Info { get; set; }
        public TransferDataType DataType => Info?.DataType ?? TransferDataType.Unknown;
        public float Value { get; set; }

        public static TransferDataValue Parse(TransferDataInfo info, List<byte> serialBytes, int startIndex)
        {
            try
            {
                if (info.DataType.IsBoolean())
                    return ParseToBit(info, serialBytes, startIndex);

                if (info.DataType.IsNumeric())
                    return ParseToNumeric(info, serialBytes, startIndex);

                return null;
            }
            catch (Exception e)
            {
                e.SetErr();
                return null;
            }
        }
        private static TransferDataValue ParseToBit(TransferDataInfo info, List<byte> serialBytes, int startIndex)
        {
            int GetBit(byte value, int index) => (value >> index) & 1;

            // A position past the data gives null: with 2 bytes, positions 0 to 15 are valid and
            // 16 returns null.
            if (serialBytes.Count * 8 <= startIndex)
                return null;

            // Bits are read lowest first within each byte. Position 10 reads byte 1, bit 2, as
            // (byte >> 2) & 1, so Value is 0 or 1.
            var byteIndex = startIndex / 8;
            var bitIndex = startIndex % 8;

            var val = GetBit( serialBytes.ValueOrDefault( byteIndex ),
                              bitIndex );

            return new TransferDataValue
            {
                Info = info,
                Value = val,
            };
        }
        private static TransferDataValue ParseToNumeric(TransferDataInfo info, List<byte> serialBytes, int startAddressIndex)
        {
            // Each address is two bytes, so address index 3 starts at byte 6. A UInt32 there needs
            // at least 10 bytes, or null is returned.
            var startByteIndex = startAddressIndex * 2;

            if (serialBytes.Count < startByteIndex + info.DataType.ByteLength())
                return null;

            var us = serialBytes.Skip(startByteIndex).Take(info.DataType.ByteLength());

            float val;
            // Byte order is whatever BitConverterMixIn applies. Value is a float, so Int32 and
            // UInt32 results above 16,777,216 in magnitude can be rounded.
            switch (info.DataType)
            {
                case TransferDataType.Int16: val = BitConverterMixIn.ToInt16(us); break;
                case TransferDataType.Int32: val = BitConverterMixIn.ToInt32(us); break;
                case TransferDataType.UInt16: val = BitConverterMixIn.ToUInt16(us); break;
                case TransferDataType.UInt32: val = BitConverterMixIn.ToUInt32(us); break;
                default: throw new ArgumentOutOfRangeException();
            }

            return new TransferDataValue
            {
                Info = info,
                Value = val
            };
        }
    }
}
