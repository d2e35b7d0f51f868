using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using ByteConv = Ralvero.Common.Device.IoMemIo;

namespace Ralvero.Common.Device
{
	/// <summary>
	/// ワード読み込みコマンド
	/// </summary>
	class MemobusReadWordCmd : MemobusCmdBase
	{
		/// <summary>
		/// 読み込みアドレス
		/// </summary>
		public ushort Addr { get; set; }

		/// <summary>
		/// 読み込みワード数
		/// </summary>
		public ushort Num { get; set; }

		/// <summary>
		/// constructor
		/// </summary>
		public MemobusReadWordCmd()
        {
			this.MFC = 0x20;
			this.SFC = 0x04;
		}

		/// <summary>
		/// メモバスコマンドの引数を返す
		/// </summary>
		/// <returns></returns>
		public override List<byte> GetArgs()
        {
			var l = new List<byte>();
			l.AddRange(ByteConv.Be16From(this.Addr));
			l.AddRange(ByteConv.Be16From(this.Num));
			return l;
        }

		/// <summary>
		/// 連続するワードデータを取得する。
		/// </summary>
		/// <returns></returns>
		public List<short> GetValuesWord()
		{
			// Each word is two bytes in the reply, so Num 3 expects 6 bytes.
			int lExpectedBytes = this.Num * 2;

			if (this.IsDebug)
			{
				// デバッグ時はデータが０の状態にする。
				this.Results.Clear();
				this.Results.AddRange(Enumerable.Repeat<byte>(0, lExpectedBytes));
			}

			// A reply of the wrong length is thrown as an error rather than returned partly
			// decoded.
			if (this.Results.Count != lExpectedBytes)
			{
				throw Exceptions.Plc(string.Format("読み出しデータの長さが不正です。Request:{0},Result:{1}", lExpectedBytes, this.Results.Count));
			}

			var lIndexed = this.Results.Select((v, i) => new { v, i });

			// Bytes are paired by index, i/2, and each pair is read as a big-endian signed 16-bit
			// value: bytes 0x01 0x02 give 258.
			return (
				from x in lIndexed
				group x by x.i / 2 into g
				select (from y in g select y.v)).ToList().ToList(x => ByteConv.Int16FromBe16(x));
		}
	}

	/// <summary>
	/// ビット書き込みコマンド
	/// </summary>
	class MemobusWriteBitCmd : MemobusCmdBase
    {
		/// <summary>
		/// 書き込みアドレス
		/// </summary>
		public ushort Addr { get; set; }

		/// <summary>
		/// 出力ビット数
		/// </summary>
		public ushort Num
		{
			get
			{
				return (ushort)this.WriteData.Count;
			}
		}
	
		/// <summary>
		/// 書き込みデータ
		/// </summary>
		private List<bool> WriteData { get; set; } = new List<bool>();

		/// <summary>
		/// constructor
		/// </summary>
		public MemobusWriteBitCmd()
		{
			this.MFC = 0x20;
			this.SFC = 0x0f;
		}

		/// <summary>
		/// 書き込む値を登録する。
		/// </summary>
		/// <param name="values"></param>
		public void SetValues(List<bool> values)
		{
			// A copy is kept, so later changes to the caller's list do not change the command.
			this.WriteData = values.ToList();
		}

		/// <summary>
		/// メモバスコマンドの引数を返す
		/// </summary>
		/// <returns></returns>
		public override List<byte> GetArgs()
		{
			var lBase1 = new List<byte>();
			lBase1.AddRange(ByteConv.Be16From(this.Addr));
			lBase1.AddRange(ByteConv.Be16From(this.Num));
			// The bits follow the address and count header, packed into bytes as BitsToBytes does.
			var lBase2 = ByteConv.BitsToBytes(this.WriteData, true);
			lBase1.AddRange(lBase2);
			return lBase1;
		}

        /// <summary>
        /// 追加データの長さを返す
        /// </summary>
        /// <returns>求める長さ</returns>
        public override int GetAddLength()
        {
            // Rounded up: 16 bits give 2, and 10 bits give 2, so a remainder of bits counts as
            // one more byte in this length.
            return (this.Num + 7) / 8;
        }

		/// <summary>
		/// 実際に書き込んだ情報を返す。
		/// </summary>
		/// <param name="writeAddr"></param>
		/// <param name="writeNum"></param>
		public void GetWriteInfo(out ushort writeAddr, out ushort writeNum)
		{
			if (this.IsDebug)
			{
				// デバッグ時はデータを指示通りに返送
				this.Results.Clear();
				// In debug mode the echo is built from the requested address and count, so callers
				// always see a match.
				this.Results.AddRange(ByteConv.Be16From(this.Addr));
				this.Results.AddRange(ByteConv.Be16From(this.Num));
			}
			// The copy is consumed by PopRange, so Results itself is left intact.
			var curAny = this.Results.ToList();
			// The reply holds the start address and then the count, each big-endian, echoed back.
			writeAddr = ByteConv.UInt16FromBe16(curAny.PopRange(2));
			writeNum = ByteConv.UInt16FromBe16(curAny.PopRange(2));
			return;
		}
	}

	/// <summary>
	/// ワード書き込みコマンド
	/// </summary>
	class MemobusWriteWordCmd : MemobusCmdBase
    {
		/// <summary>
		/// 書き込みアドレス
		/// </summary>
		public ushort Addr { get; set; }

		/// <summary>
		/// 出力ワード数
		/// </summary>
		public ushort Num
		{
			get
			{
				return (ushort)this.WriteData.Count;
			}
		}
		/// <summary>
		/// 書き込みデータ
		/// </summary>
		private List<ushort> WriteData { get; set; } = new List<ushort>();

		/// <summary>
		/// constructor
		/// </summary>
		public MemobusWriteWordCmd()
		{
			this.MFC = 0x20;
			this.SFC = 0x10;
		}

		/// <summary>
		/// 書き込む値を登録する。
		/// </summary>
		/// <param name="values"></param>
		public void SetValues(List<short> values)
		{
			this.WriteData = (
				from x in values
				select (ushort)x).ToList<ushort>();
		}

		/// <summary>
		/// メモバスコマンドの引数を返す
		/// </summary>
		/// <returns></returns>
		public override List<byte> GetArgs()
		{
			var l = new List<byte>();
			l.AddRange(ByteConv.Be16From(this.Addr));
			l.AddRange(ByteConv.Be16From(this.Num));
			foreach (var v in this.WriteData)
				l.AddRange(ByteConv.Be16From(v));
			return l;
		}

        /// <summary>
        /// 追加データの長さを返す
        /// </summary>
        /// <returns>求める長さ</returns>
        public override int GetAddLength()
        {
            // Two bytes per word: 5 words give 10.
            return this.Num * 2;
        }

		/// <summary>
		/// 実際に書き込んだ情報を返す。
		/// </summary>
		/// <param name="writeAddr"></param>
		/// <param name="writeNum"></param>
		public void GetWriteInfo(out ushort writeAddr, out ushort writeNum)
		{
			if (this.IsDebug)
			{
				// デバッグ時はデータを指示通りに返送
				this.Results.Clear();
				this.Results.AddRange(ByteConv.Be16From(this.Addr));
				this.Results.AddRange(ByteConv.Be16From(this.Num));
			}
			var curAny = this.Results.ToList();
			writeAddr = ByteConv.UInt16FromBe16(curAny.PopRange(2));
			writeNum = ByteConv.UInt16FromBe16(curAny.PopRange(2));
			return;
		}
	}
}
