/*
 * Translates an application device name and linear address into a FINS I/O memory location (area
 * code, channel, bit) for a given Sysmac CPU family. Each family has a table of areas whose bounds
 * are packed as channel<<8 | bit, and AddrTableItem turns those into linear application ranges:
 * channel*16+bit for bit access, channel for word access. AppAddrToIoMemAddr filters a table by
 * device and access type, offsets the caller's address by the start of the device's first area,
 * and picks the single area containing the result. DebugCheckTable runs every table boundary
 * through that same path and throws on the first mismatch.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// All members are static, and the tables are expression-bodied properties, so each access
    /// builds a fresh list and no state is shared between calls.
    /// </summary>
    static class FinsDefine // 定義
	{
        /// <summary>
        /// Chooses which table rows apply and how a linear address splits: Bit addresses are
        /// channel*16+bit, Word addresses are a channel number with bit 0.
        /// </summary>
        public enum AccessType
        {
            Bit,
            Word,
        }

        /// <summary>
        /// CS/CJ/CP table. Each row holds an area name, access type, FINS memory area code, device
        /// prefix, and bounds packed with the channel in the upper bits and the bit in the low 8
        /// bits, so 0x17FF_0F is channel 6143 bit 15. Rows with the same prefix and access type
        /// form one address space in ascending order, which is why A is split into two rows yet
        /// addressed as A0.00 to A959.15. C shares code 137 with T but starts at channel 0x8000, so
        /// C0 resolves to channel 32768.
        /// </summary>
        static List<AddrTableItem> AddrTableOfCsCjCp => new List<AddrTableItem>
        {                    // code  range             //アドレス表示                           領域名              
            new AddrTableItem("チャネルI/O:ビット",  AccessType.Bit,  48, "",    new Common.Data.Range<uint>(0x0000_00, 0x17FF_0F)), // 0.00～6143.15	チャネルI/O
            new AddrTableItem("内部補助リレー:ビット",  AccessType.Bit,  49, "W",   new Common.Data.Range<uint>(0x0000_00, 0x01FF_0F)), // W0.00～W511.15	内部補助ビット
            new AddrTableItem("保持リレー:ビット",     AccessType.Bit,  50, "H",   new Common.Data.Range<uint>(0x0000_00, 0x01FF_0F)), // H0.00～H511.15	保持ビット
            new AddrTableItem("特殊補助リレー:ビット",  AccessType.Bit,  51, "A",   new Common.Data.Range<uint>(0x0000_00, 0x01BF_0F)), // A0.00～A447.15	特殊補助ビット(読出し専用)
            new AddrTableItem("特殊補助リレー:ビット",  AccessType.Bit,  51, "A",   new Common.Data.Range<uint>(0x01C0_00, 0x03BF_0F)), // A448.00～A959.15	特殊補助ビット(読出し専用)
            new AddrTableItem("タイマ:現在値",         AccessType.Word, 137, "T",   new Common.Data.Range<uint>(0x0000_00, 0x0FFF_00)), // T0000～T4095	タイマ現在値
            new AddrTableItem("カウンタ:現在値",        AccessType.Word, 137, "C",   new Common.Data.Range<uint>(0x8000_00, 0x8FFF_00)), // C0000～C4095	カウンタ現在値
            new AddrTableItem("データメモリ:ビット",    AccessType.Bit,    2, "D",   new Common.Data.Range<uint>(0x0000_00, 0x7FFF_0F)), // D00000.00～D32767.15	データメモリ
            new AddrTableItem("データメモリ:チャネル",  AccessType.Word, 130, "D",   new Common.Data.Range<uint>(0x0000_00, 0x7FFF_00)), // D00000～D32767	データメモリ
            new AddrTableItem("データレジスタ:現在値",  AccessType.Word, 188, "DR",  new Common.Data.Range<uint>(0x0200_00, 0x020F_00)), // DR0～DR15	データレジスタ現在値
        };

        /// <summary>
        /// CV table in the same format. Its A rows start at channel 0x0B00, so A0.00 resolves to
        /// channel 2816; C starts at channel 0x0800 right after T, so C0 resolves to channel 2048;
        /// DR0 resolves to channel 3.
        /// </summary>
        static List<AddrTableItem> AddrTableOfCv => new List<AddrTableItem>
        {                    // code  range             //アドレス表示
            new AddrTableItem("チャネルI/O:ビット",  AccessType.Bit,  0, "",    new Common.Data.Range<uint>(0x0000_00, 0x09FB_0F)),
            new AddrTableItem("特殊補助リレー:ビット",  AccessType.Bit,  0, "A",  new Common.Data.Range<uint>(0x0B00_00, 0x0CBF_0F)),
            new AddrTableItem("特殊補助リレー:ビット",  AccessType.Bit,  0, "A",  new Common.Data.Range<uint>(0x0CC0_00, 0x0EBF_0F)),
            new AddrTableItem("タイマ:現在値",         AccessType.Word, 129, "T",  new Common.Data.Range<uint>(0x0000_00, 0x07FF_00)),
            new AddrTableItem("カウンタ:現在値",        AccessType.Word, 129, "C",  new Common.Data.Range<uint>(0x0800_00, 0x0FFF_00)),
            new AddrTableItem("データメモリ:チャネル",  AccessType.Word, 130, "D",  new Common.Data.Range<uint>(0x0000_00, 0x7FFF_00)),
            new AddrTableItem("データレジスタ:現在値",  AccessType.Word, 156, "DR", new Common.Data.Range<uint>(0x0003_00, 0x0005_00)),
        };

        /// <summary>
        /// The address is counted from the start of the device's first area, in bits for Bit access
        /// and in channels for Word access. A PLC exception is thrown when no row matches the
        /// device and access type, when the address falls outside every row (including gaps between
        /// rows of one device), or when overlapping rows both contain it.
        /// </summary>
        public static IoMemAddr AppAddrToIoMemAddr(string device, int address, AccessType accType, SysmacCpuType cpuType)
        {
            // Names match case-insensitively and without surrounding spaces; an empty name selects
            // the rows with an empty prefix (channel I/O). A null device throws from Trim.
            string dev = device.Trim().ToUpper();
            uint addr = (uint)address;

            // Only CjCsCp and Cv have tables. Sorting by packed start makes First and Last below
            // the lowest and highest area of the device.
            List<AddrTableItem> tableOfType = cpuType.Switch()
                    .Case<List<AddrTableItem>>(SysmacCpuType.CjCsCp, AddrTableOfCsCjCp)
                    .Case(SysmacCpuType.Cv, AddrTableOfCv)
                    .Exception().Where(x => x.AccType == accType && x.DevName == dev).OrderBy(x => x.MemRange.Min).ToList();

            if (tableOfType.Any().Not()) throw Common.Data.Exceptions.Plc($"非対応デバイスです。{device}{address},{accType},{cpuType}");

            // Linear span of all the device's rows; its Min becomes the base added to the caller's
            // address.
            Common.Data.Range<uint> appAddrRangeOfType = new Common.Data.Range<uint>(
                tableOfType.First().AppAddrRange.Min,
                tableOfType.Last().AppAddrRange.Max);
            
            // Example: Cv, "A", bit address 0. The first A row starts at packed 0x0B00_00, linear
            // 0x0B00*16 = 45056, so the offset is 45056 and resolves to channel 2816 bit 0.
            uint appAddrIncOffset = addr + appAddrRangeOfType.Min;

            // AppAddrRange is recomputed for each row here; an offset landing between two rows of
            // the same device matches none and is reported as out of range.
            List<AddrTableItem> hit = tableOfType.Where(x => x.AppAddrRange.Contains(appAddrIncOffset)).ToList();
            if (hit.Any().Not()) throw Common.Data.Exceptions.Plc($"アドレスが範囲外です。{device}{address},{accType},{cpuType}");
            if (hit.Count != 1) throw Common.Data.Exceptions.Plc($"アドレステーブルに複数該当しました。{device}{address},{accType},{cpuType}");

            var found = hit.FirstOrDefault();

            // The linear bit offset splits back into channel and bit: 98303 (6143.15) gives
            // channel 6143, bit 15.
            if (accType == AccessType.Bit)
            {
                return new IoMemAddr(found.MemType, (ushort)(appAddrIncOffset / 16), (byte)(appAddrIncOffset % 16));
            }
            if (accType == AccessType.Word)
            {
                // For words the offset is the channel itself, e.g. C4095 on CS/CJ/CP gives 4095 +
                // 32768 = 36863.
                return new IoMemAddr(found.MemType, (ushort)appAddrIncOffset, 0x00);
            }
            throw Common.Data.Exceptions.Plc("非対応のアクセスタイプです。" + dev);
        }
		/// <summary>
		/// Self-check of both tables: converts the first and last address of each area and compares
		/// area code, channel and bit with the expected values, throwing on the first mismatch.
		/// Addresses are written in dddddd.bb notation and converted by the local helpers.
		/// </summary>
		public static void DebugCheckTable()
		{
            // Example: 6143.15 gives 6143*16+15 = 98303. The fraction is scaled by 100 and rounded
            // so floating-point error in values such as .15 does not drop a bit.
            int BitAddr(double addr) // dddddd.bb
            {
                int a = ((int)addr);
                int b = ((int)Math.Round(addr % 1 * 100));
                return a * 16 + b;
            }
            // Keeps the integer part only; a non-zero .bb part throws because a word address
            // carries no bit.
            int WordAddr(double addr) // dddddd
            {
                int a = (int)addr;
                int b = (int)Math.Round((addr % 1 * 100));
                if (b != 0) throw Common.Data.Exceptions.Plc("ワードアドレスにビット指定されています。");
                return a;
            }

            IoMemAddr m = AppAddrToIoMemAddr("", BitAddr(0.000), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 48 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("", BitAddr(6143.15), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 48 && m.MemCh == 6143 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("W", BitAddr(0 + 0), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 49 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("W", BitAddr(511.15), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 49 && m.MemCh == 511 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("H", BitAddr(0), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 50 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("H", BitAddr(511.15), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 50 && m.MemCh == 511 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("A", BitAddr(0), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 51 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("A", BitAddr(447.15), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 51 && m.MemCh == 447 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("A", BitAddr(448.00), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 51 && m.MemCh == 448 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("A", BitAddr(959.15), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 51 && m.MemCh == 959 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("T", WordAddr(0), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 137 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("T", WordAddr(4095), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 137 && m.MemCh == 4095 && m.MemBit == 0);

            // C0 expects channel 32768 because the C row begins at packed 0x8000_00.
            m = AppAddrToIoMemAddr("C", WordAddr(0), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 137 && m.MemCh == 32768 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("C", WordAddr(4095), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 137 && m.MemCh == 36863 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("D", BitAddr(0), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 2 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("D", BitAddr(32767.15), AccessType.Bit, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 2 && m.MemCh == 32767 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("D", WordAddr(0), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 130 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("D", WordAddr(32767), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 130 && m.MemCh == 32767 && m.MemBit == 0);

            // DR0 expects channel 512 because the DR row begins at packed 0x0200_00.
            m = AppAddrToIoMemAddr("DR", WordAddr(0), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 188 && m.MemCh == 512 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("DR", WordAddr(15), AccessType.Word, SysmacCpuType.CjCsCp);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 188 && m.MemCh == 527 && m.MemBit == 0);

            // On CV, channel I/O and A share area code 0 and differ only by channel.
            m = AppAddrToIoMemAddr("", BitAddr(0), AccessType.Bit, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 0 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("", BitAddr(2555.15), AccessType.Bit, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 0 && m.MemCh == 2555 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("A", BitAddr(0), AccessType.Bit, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 0 && m.MemCh == 2816 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("A", BitAddr(447.15), AccessType.Bit, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 0 && m.MemCh == 3263 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("A", BitAddr(448.00), AccessType.Bit, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 0 && m.MemCh == 3264 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("A", BitAddr(959.15), AccessType.Bit, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 0 && m.MemCh == 3775 && m.MemBit == 15);

            m = AppAddrToIoMemAddr("T", WordAddr(0), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 129 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("T", WordAddr(2047), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 129 && m.MemCh == 2047 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("C", WordAddr(0), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 129 && m.MemCh == 2048 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("C", WordAddr(2047), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 129 && m.MemCh == 4095 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("D", WordAddr(0), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 130 && m.MemCh == 0 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("D", WordAddr(32767), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 130 && m.MemCh == 32767 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("DR", WordAddr(0), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 156 && m.MemCh == 3 && m.MemBit == 0);

            m = AppAddrToIoMemAddr("DR", WordAddr(2), AccessType.Word, SysmacCpuType.Cv);
            Common.Data.BoolMixIn.IfFalseThenException(m != null && m.MemType == 156 && m.MemCh == 5 && m.MemBit == 0);
        }
        /// <summary>
        /// One row of an address table; MemRange keeps packed channel&lt;&lt;8 | bit bounds and
        /// AppAddrRange gives the same bounds as linear application addresses.
        /// </summary>
        class AddrTableItem
		{
			public string AreaName { get; }
			public AccessType AccType { get; }
			/// <summary>
			/// FINS memory area code that ends up in the read or write command.
			/// </summary>
			public byte MemType { get; }
			/// <summary>
			/// Compared with the upper-cased caller name, so a prefix must be upper case to ever
			/// match; empty for channel I/O.
			/// </summary>
			public string DevName { get; }
			/// <summary>
			/// Packed as channel&lt;&lt;8 | bit; word rows must have a zero low byte or
			/// AppAddrRange throws.
			/// </summary>
			public Common.Data.Range<uint> MemRange { get; }

			public AddrTableItem(string areaName, AccessType accType, byte ioMemType, string devName, Common.Data.Range<uint> memRange)
			{
				this.AreaName = areaName;
				this.AccType = accType;
				this.MemType = ioMemType;
				this.DevName = devName;
				this.MemRange = memRange;
			}

            /// <summary>
            /// Example: bit bound 0x01FF_0F gives 511*16+15 = 8191; word bound 0x8FFF_00 gives
            /// 36863.
            /// </summary>
            public Common.Data.Range<uint> AppAddrRange
            {
                get
                {
                    if (AccType == AccessType.Bit) return new Common.Data.Range<uint>(AppAddrForBit(MemRange.Min), AppAddrForBit(MemRange.Max));
                    if (AccType == AccessType.Word) return new Common.Data.Range<uint>(AppAddrForWord(MemRange.Min), AppAddrForWord(MemRange.Max));
                    throw Common.Data.Exceptions.Plc($"非対応のアクセスタイプです。{AccType}");
                }
            }
			/// <summary>
			/// Channel from bits 8 and up, times 16, plus the low byte as the bit number.
			/// </summary>
			static uint AppAddrForBit(uint addr)
			{
				uint b = addr >> 8;
				uint a = addr & 0xFF;

				return b * 16 + a;
			}
			/// <summary>
			/// Returns the channel part; a non-zero low byte throws, so word rows are written as
			/// 0xCCCC_00.
			/// </summary>
			static uint AppAddrForWord(uint addr)
			{
				uint a = addr >> 8;

				if ((addr & 0xFF) != 0) throw Common.Data.Exceptions.Plc("ワードアドレスは下位8ビットが0x00で定義してください。");

				return a;
			}
		}
    }
}
