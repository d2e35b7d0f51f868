/*
 * Immutable FINS memory location: area code, channel number and bit number (0 for words).
 */
namespace Ralvero.Common.Device
{
	class IoMemAddr // IOメモリアドレス
	{
		public byte MemType { get; }
		public ushort MemCh { get; }
		public byte MemBit { get; }

		public IoMemAddr(byte memType, ushort memCh, byte memBit)
		{
			MemType = memType;
			MemCh = memCh;
			MemBit = memBit;
		}
	}
}
