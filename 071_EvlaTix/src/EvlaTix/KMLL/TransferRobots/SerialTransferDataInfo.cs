/*
 * Summarises a run of data points read with one function number: the start address comes from the
 * first entry, and the address count and byte count are totals over all entries.
 */
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLL.TransferRobots
{
    public class SerialTransferDataInfo
    {
        public SerialTransferDataInfo(byte funNo, List<TransferDataInfo> infos)
        {
            FunctionNo = funNo;
            Infos = infos;
            // First throws on an empty list, so infos must hold at least one entry.
            StartAddress = Infos.First().DataAddress;
            IsBoolean = Infos.All(x => x.DataType.IsBoolean());
            AddressLength = Infos
                                  .Sum(x => x.DataType.AddressCount());
            // A run made only of Byte entries packs eight values per byte, so 10 entries give
            // (10+7)/8 = 2 bytes. Otherwise byte lengths are summed per type, so UInt16 plus
            // UInt32 give 3 addresses and 6 bytes.
            ByteLength = IsBoolean
                             ? (Infos.Count + 7) / 8
                             : Infos.Sum(x => x.DataType.ByteLength());
        }

        public byte FunctionNo { get; }
        public List<TransferDataInfo> Infos { get; }
        public ushort StartAddress { get; }
        public bool IsBoolean { get; }
        public int AddressLength { get; }
        public int ByteLength { get; }
    }
}
