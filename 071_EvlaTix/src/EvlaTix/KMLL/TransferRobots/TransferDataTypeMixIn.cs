/*
 * Extension helpers that turn a type text into a TransferDataType and give each type's size. Byte
 * is the only type counted as boolean, and a type is numeric when it is neither Byte nor Unknown.
 * AddressCount gives the number of addresses per value, and ByteLength derives the byte count from
 * it.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.KMLL.TransferRobots
{
    public static class TransferDataTypeMixIn
    {
        public static TransferDataType ToDataType(this string str) => str.ParseOrDefault( TransferDataType.Unknown );

        public static bool IsUnknown(this TransferDataType type) => type == TransferDataType.Unknown;

        public static bool IsBoolean(this TransferDataType type) => type == TransferDataType.Byte;

        public static bool IsNumeric(this TransferDataType type)
        {
            return IsBoolean( type ).Not() && IsUnknown(type).Not();
        }

        public static int ByteLength(this TransferDataType type)
        {
            switch (type)
            {
                case TransferDataType.Unknown: return 0;
                // Byte counts as 0 bytes here; SerialTransferDataInfo sizes runs made only of Byte
                // entries at eight values per byte instead.
                case TransferDataType.Byte: return 0;
                default:
                    {
                        // Numeric types take two bytes per address, so Int32 needs 2 addresses and
                        // 4 bytes, and UInt16 needs 1 address and 2 bytes.
                        return type.IsNumeric()
                                    ? type.AddressCount() * 2
                                    : throw new ArgumentOutOfRangeException(nameof(type), type, null);
                    }
            }
        }
        public static int AddressCount(this TransferDataType type)
        {
            switch (type)
            {
                case TransferDataType.Unknown: return 0;
                case TransferDataType.Byte: return 1;
                case TransferDataType.Int16: return 1;
                case TransferDataType.Int32: return 2;
                case TransferDataType.UInt16: return 1;
                case TransferDataType.UInt32: return 2;
                default:
                    // Any other enum value throws, so a new TransferDataType member needs a case
                    // here before ByteLength or SerialTransferDataInfo can size it.
                    throw new ArgumentOutOfRangeException( nameof( type ), type, null );
            }
        }
    }
}
