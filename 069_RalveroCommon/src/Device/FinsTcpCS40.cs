/*
 * Frames commands in FINS/TCP packets, sends them over a TcpClientEx, reads the matching reply and
 * checks it. FinsTcp drives each exchange: AddrAllocation fills the shared FinsAddr, and
 * SendAndRecv builds a FinsSendFame from a FinsCmdBase, wraps it in a FinsSendPacket and unpacks
 * the FinsReceivePacket into a FinsRecvFame. Reply bytes are appended to the command's Results,
 * which the read command turns into bits or words. When tcp.IsDebug is set, the receive and check
 * steps put in placeholder data so the flow finishes without a real device.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text;
using Ralvero.Common.Data;
using FinsPacketCommand = Ralvero.Common.Device.FinsTcpCommand;
using Value32 = Ralvero.Common.Device.IoMemIo;

namespace Ralvero.Common.Device
{
	internal class FinsTcp
	{
		/// <summary>
		/// Builds a new four-byte ASCII list on each access, so callers that add it to their own
		/// buffers never share one instance.
		/// </summary>
		public static List<byte> Header
		{
			get { return Encoding.ASCII.GetBytes("FINS").ToList(); }
		}

		#region Public Method

		public FinsAddr Addr { get; } = new FinsAddr();
		/// <summary>
		/// Starts at 0xFF so that the first increment in SendAndRecv wraps, in the default
		/// unchecked context, to SID 0x00.
		/// </summary>
		private byte SerialNum { get; set; } = 0xFF;

		/// <summary>
		/// アドレスの割当を行う
		/// </summary>
		/// <param name="tcp">TCPコネクション</param>
		/// <param name="writeLog">受信ログ書込み有無</param>
		[MethodImplAttribute(MethodImplOptions.Synchronized)]
		public void AddrAllocation(TcpClientEx tcp, bool writeLog)
		{
			//アドレスの割当要求送信
			FinsSendPacket req = new FinsSendPacket(FinsPacketCommand.NodeAddrInfoRequest);
			// Sends the current SA1 as a four-byte big-endian value; on a new instance every
			// FinsAddr byte is 0.
			req.AddPayload(Addr.SA1);
			req.SendPacket(tcp, writeLog);
			//アドレスの割当応答受信
			FinsReceivePacket res = new FinsReceivePacket();
			res.RecvPacket(tcp, writeLog);
			//モックの場合は成功レスポンスを返す
			if (tcp.IsDebug)
				res.DebugSetResult(FinsPacketCommand.NodeAddrInfoReply);
			//コマンド確認
			if (!res.CommandIs(FinsPacketCommand.NodeAddrInfoReply))
				throw Exceptions.Plc($"FINS/TCPクライアントアドレスの割付で失敗しました。0x{res.ErrorCode:X8}");
			//ペイロード解析
			FinsNodeAddrResponse ret = new FinsNodeAddrResponse();
			ret.FromBytes(res.Payload);
			//ログ出力
			if (writeLog)
				Log.Add("PlcCommForFins", new { ret.ClientNodeAddr, ret.ServerNodeAddr }.GetDump(), false);
			//取得アドレスを設定
			Addr.SA1 = (byte)ret.ClientNodeAddr;
			// Both node numbers are cut to their low byte. Addr is the same object later handed to
			// every FinsSendFame, so this must run before SendAndRecv for frames to carry the
			// assigned nodes.
			Addr.DA1 = (byte)ret.ServerNodeAddr;
		}

		/// <summary>
		/// コマンド送信しレスポンスを取得
		/// </summary>
		/// <param name="tcp">FINS/TCPコネクション</param>
		/// <param name="writeLog">受信ログ書込み有無</param>
		/// <param name="cmd">FINSコマンド</param>
		[MethodImplAttribute(MethodImplOptions.Synchronized)]
		public void SendAndRecv(TcpClientEx tcp, bool writeLog, FinsCmdBase cmd)
		{
			// Synchronized locks this instance, so the increment and the send/receive pair cannot
			// interleave with another call on the same object.
			this.SerialNum++;
			//コマンド送信
			FinsSendFame sendFame = new FinsSendFame(this.Addr, cmd.MRC, cmd.SRC, cmd.NeedResponse);
			sendFame.Header.SID = this.SerialNum;
			sendFame.AddPayload(cmd.GetArgs());
			List<byte> cbytes = sendFame.ToBytes();

			// The whole FINS frame becomes the payload of a packet whose command marks it as a
			// normal frame.
			FinsSendPacket req = new FinsSendPacket(FinsPacketCommand.Normal);
			req.AddPayload(cbytes);
			req.SendPacket(tcp, writeLog);

			//通常応答待受
			if (sendFame.HasResponse)
			{
				FinsReceivePacket res = new FinsReceivePacket();
				res.RecvPacket(tcp, writeLog);
				//モックの場合は成功レスポンスを返す
				if (tcp.IsDebug)
					res.DebugSetResult(FinsPacketCommand.Normal);
				//コマンド確認
				if (!res.CommandIs(FinsPacketCommand.Normal))
					throw Exceptions.Plc($"FINS/TCPでエラー応答が返りました。0x{res.ErrorCode:X8}");
				//ペイロード解析
				FinsRecvFame recvFame = new FinsRecvFame();
				recvFame.FromBytes(res.Payload);
				//モックの場合は成功レスポンスを返す
				if (tcp.IsDebug)
					recvFame.DebugSetResult(sendFame.Header.SID);
				//エラー応答を確認する
				List<string> errors = new List<string>();
				// Status bits are masked out first, e.g. MRES=0x81 gives MResValue 1 and
				// IsNetRelayFailed true, so both an MRES/SRES entry and the relay message are
				// reported.
				if (recvFame.MResValue != 0 || recvFame.SResValue != 0)
					errors.Add($"MRES=0x{recvFame.MResValue,2:X2}:SRES=0x{recvFame.SResValue,2:X2}");
				List<Tuple<bool, string>> alarms = new List<Tuple<bool, string>>
				{
					new Tuple<bool, string>(recvFame.IsNetRelayFailed, "中継異常発生"),
					new Tuple<bool, string>(recvFame.IsStopFailed, "本体停止異常発生"),
					new Tuple<bool, string>(recvFame.IsContinueFailed, "本体継続異常発生"),
				};

				errors.AddRange(alarms.Where(x => x.Item1).Select(x => x.Item2).ToList());
				// Status errors are raised before the SID check. Only a reply that passes both
				// appends its payload to cmd.Results, so a reused command keeps its earlier bytes
				// too.
				if (errors.Any())
					throw Exceptions.Plc($"異常応答フレームが返りました。{errors.JoinStr(",")}");
				//シリアル値が不正な場合はエラー
				if (recvFame.Header.SID != sendFame.Header.SID)
					throw Exceptions.Plc($"送信フレームに対する受信フレームではありません。{sendFame.Header.SID:X2}/{recvFame.Header.SID:X2}");
				//結果を格納
				cmd.Results.AddRange(recvFame.Payload);
			}
		}

		#endregion Public Method

	}



	internal class FinsSendPacket
	{
		/// <summary>
		/// Counts the command and error code fields (4 + 4) plus the payload, but not the header or
		/// the length field itself; a 4-byte payload gives 12.
		/// </summary>
		public uint Length
		{
			get { return (uint)(8 + this.Payload.Count); }
		}

		public uint Command { get; }

		/// <summary>
		/// Every outgoing packet carries a zero error code.
		/// </summary>
		public uint ErrorCode
		{
			get { return 0; }
		}

		public List<byte> Payload { get; } = new List<byte>();

		public FinsSendPacket(FinsPacketCommand cmdType)
		{
			this.Command = (uint)cmdType;
		}

		/// <summary>
		/// Appends the value as four big-endian bytes.
		/// </summary>
		public void AddPayload(uint value)
		{
			this.Payload.AddRange(Value32.Be32From(value));
		}

		public void AddPayload(List<byte> values)
		{
			this.Payload.AddRange(values);
		}

		public void SendPacket(TcpClientEx tcp, bool writeLog)
		{
			List<byte> bytes = new List<byte>();
			// Wire layout: "FINS", length, command, error code, then payload, so a 4-byte payload
			// yields a 20-byte packet.
			bytes.AddRange(FinsTcp.Header);
			bytes.AddRange(Value32.Be32From(this.Length));
			bytes.AddRange(Value32.Be32From(this.Command));
			bytes.AddRange(Value32.Be32From(this.ErrorCode));
			bytes.AddRange(this.Payload);
			try
			{
				// Drops any unread bytes first so that a stale reply cannot be taken as the answer
				// to this request.
				tcp.ClearReceiveBuffer().IfFalseThenException();
				tcp.Send(bytes, writeLog).IfFalseThenException();
			}
			catch
			{
				// Logs the full packet in hex and rethrows the original exception.
				Log.Add("PlcCommForFins", $"SendPacket Error cmd={bytes.ToHexStr()}", false);
				throw;
			}
		}
	}

	internal class FinsReceivePacket
	{
		public uint Length { get; private set; }
		public uint Command { get; private set; }
		public uint ErrorCode { get; private set; }
		public List<byte> Payload { get; private set; } = new List<byte>();

		/// <summary>
		/// Caps both the number of bytes skipped while hunting for the header and the length value
		/// taken from a packet.
		/// </summary>
		int MaxPacketSize { get { return 2028; } }

		[MethodImplAttribute(MethodImplOptions.Synchronized)]
		public void RecvPacket(TcpClientEx tcp, bool writeLog)
		{
			Stopwatch su = Stopwatch.StartNew();
			Queue<byte> recv = new Queue<byte>();
			List<byte> ignore = new List<byte>();
			try
			{
				// Polls in 1 ms steps until ReceiveTimeout milliseconds have passed; in debug mode
				// it reads without waiting for data.
				while (su.ElapsedMilliseconds < tcp.ReceiveTimeout)
				{
					if (tcp.Available <= 0 && !tcp.IsDebug)
					{
						1.MSec().Sleep();
						continue;
					}

					List<byte> temp;
					// Reads one byte at a time so the header can be found at any byte offset.
					tcp.Recv(out temp, 1, writeLog).IfFalseThenException();
					if (tcp.IsDebug)
						temp = FinsTcp.Header;
					recv.EnqueueRange(temp);

					// The queue works as a sliding window: on a mismatch its first byte is
					// dropped, so it never grows past four here. For input "xFINS", "xFIN" fails,
					// 'x' is dropped, and the next byte makes "FINS".
					if (recv.Count >= FinsTcp.Header.Count)
					{
						if (!FinsTcp.Header.SequenceEqual(recv))
						{
							ignore.Add(recv.Dequeue());
							// Skipped bytes are kept in ignore so the error log can show them.
							if (ignore.Count > this.MaxPacketSize)
								throw Exceptions.Plc($"FINS/TCPパケットヘッダを受信出来ない為中断しました。");
							continue;
						}

						// The four length bytes are queued as well as parsed, so ParsePacket sees
						// the whole packet from the header on.
						tcp.Recv(out temp, 4, writeLog).IfFalseThenException();
						if (tcp.IsDebug)
							temp = Enumerable.Repeat<byte>(0x00, 16 * 8).ToList();
						recv.EnqueueRange(temp);
						uint length = Value32.UInt32FromBe32(temp);
						if (length > this.MaxPacketSize)
							throw Exceptions.Plc($"FINS/TCPパケット長が不正です。{length}");

						// Reads exactly the announced number of bytes, which covers command, error
						// code and payload.
						tcp.Recv(out temp, (int)length, writeLog).IfFalseThenException();
						recv.EnqueueRange(temp);

						this.ParsePacket(recv.ToList());

						if (writeLog)
							Log.Add("PlcCommForFins", new { this.Length, this.Command, this.ErrorCode, Payload = this.Payload.ToHexStr() }.GetDump(), false);
						return;
					}
				}
				// Reached only when no header appeared before the timeout.
				throw Exceptions.Plc($"FINS/TCPパケット受信待ちでタイムアウトしました。");
			}
			catch
			{
				// Logs the skipped bytes followed by the partial packet, then rethrows.
				IEnumerable<byte> recvAll = ignore.Concat(recv);
				Log.Add("PlcCommForFins", $"RecvPacket Error res={recvAll.ToHexStr()}", false);
				throw;
			}
		}

		public bool CommandIs(FinsPacketCommand cmdType)
		{
			return this.Command == (uint)cmdType;
		}

		private void ParsePacket(List<byte> packet)
		{
			List<byte> work = packet.ToList();
			// Skips the header, then reads length, command and error code as big-endian 32-bit
			// values; everything left is the payload.
			work.PopRange(FinsTcp.Header.Count);
			this.Length = Value32.UInt32FromBe32(work.PopRange(4));
			this.Command = Value32.UInt32FromBe32(work.PopRange(4));
			this.ErrorCode = Value32.UInt32FromBe32(work.PopRange(4));
			this.Payload = work.ToList();
		}

		/// <summary>
		/// Overwrites only Command, so the command check in FinsTcp passes; the other fields keep
		/// what was received.
		/// </summary>
		public void DebugSetResult(FinsPacketCommand cmdType)
		{
			this.Command = (uint)cmdType;
		}
	}

	internal class FinsNodeAddrResponse
	{
		public uint ClientNodeAddr { get; private set; }
		public uint ServerNodeAddr { get; private set; }

		/// <summary>
		/// Reads the first eight payload bytes as two big-endian 32-bit values; any further bytes
		/// are ignored.
		/// </summary>
		public void FromBytes(List<byte> bytes)
		{
			List<byte> work = bytes.ToList();
			this.ClientNodeAddr = Value32.UInt32FromBe32(work.PopRange(4));
			this.ServerNodeAddr = Value32.UInt32FromBe32(work.PopRange(4));
		}
	}

	internal class FinsAddr
	{
		public byte DNA { get; set; }
		public byte DA1 { get; set; }
		public byte DA2 { get; set; }
		public byte SNA { get; set; }
		public byte SA1 { get; set; }
		public byte SA2 { get; set; }
	}

	internal class FinsHeader
	{
		public byte ICF { get; set; }
		public byte RSV { get; set; }
		public byte GCT { get; set; }
		public FinsAddr Addr { get; set; } = new FinsAddr();
		public byte SID { get; set; }
		public byte MRC { get; set; }
		public byte SRC { get; set; }
	}

	internal class FinsSendFame
	{
		public FinsHeader Header { get; } = new FinsHeader();
		public List<byte> Payload { get; } = new List<byte>();

		public FinsSendFame(FinsAddr addr, byte mrc, byte src, bool needResponse = true)
		{
			// Gives 0x80 when a reply is wanted and 0x81 when not; HasResponse tests the same low
			// bit.
			Header.ICF = (byte)(0x80 | (needResponse ? 0x00 : 0x01));
			Header.RSV = 0;
			Header.GCT = 2;
			Header.Addr = addr;
			Header.MRC = mrc;
			Header.SRC = src;
		}

		public void AddPayload(List<byte> value)
		{
			this.Payload.AddRange(value);
		}

		public List<byte> ToBytes()
		{
			// Lays out the twelve header bytes in fixed order, followed by the command arguments.
			List<byte> ret = new List<byte>
			{
				Header.ICF,          //ICF
				Header.RSV,          //RSV
				Header.GCT,          //GCT
				Header.Addr.DNA,     //DNA
				Header.Addr.DA1,     //DA1
				Header.Addr.DA2,     //DA2
				Header.Addr.SNA,     //SNA
				Header.Addr.SA1,     //SA1
				Header.Addr.SA2,     //SA2
				Header.SID,          //SID
				Header.MRC,          //MRC
				Header.SRC,          //SRC 
			};
			ret.AddRange(Payload);
			return ret;
		}

		/// <summary>
		/// 応答が必要か
		/// </summary>
		public bool HasResponse
		{
			// Decides in SendAndRecv whether it waits for a reply at all.
			get { return (Header.ICF & 0x01) == 0; }
		}
	}

	internal class FinsRecvFame
	{
		public FinsHeader Header { get; } = new FinsHeader();
		public byte MRES { get; private set; }
		public byte SRES { get; private set; }
		public List<byte> Payload { get; } = new List<byte>();

		/// <summary>
		/// Takes the fixed header, then MRES and SRES, in order; whatever follows is the payload
		/// handed back to the command.
		/// </summary>
		public void FromBytes(List<byte> bytes)
		{
			List<byte> work = bytes.ToList();
			this.Header.ICF = work.Pop();
			this.Header.RSV = work.Pop();
			this.Header.GCT = work.Pop();
			this.Header.Addr.DNA = work.Pop();
			this.Header.Addr.DA1 = work.Pop();
			this.Header.Addr.DA2 = work.Pop();
			this.Header.Addr.SNA = work.Pop();
			this.Header.Addr.SA1 = work.Pop();
			this.Header.Addr.SA2 = work.Pop();
			this.Header.SID = work.Pop();
			this.Header.MRC = work.Pop();
			this.Header.SRC = work.Pop();
			this.MRES = work.Pop();
			this.SRES = work.Pop();
			this.Payload.AddRange(work);
		}

		/// <summary>
		/// ネットワーク中継発生有無
		/// </summary>
		public bool IsNetRelayFailed
		{
			// The top bit of MRES is a flag and is kept out of MResValue.
			get { return (this.MRES & 0x80) != 0; }
		}

		/// <summary>
		/// 本体停止状態有無
		/// </summary>
		public bool IsStopFailed
		{
			// The top two bits of SRES are separate flags; SResValue keeps only the low six bits.
			get { return (this.SRES & 0x80) != 0; }
		}

		/// <summary>
		/// 一部のCPU経過異常有無
		/// </summary>
		public bool IsContinueFailed
		{
			get { return (this.SRES & 0x40) != 0; }
		}

		/// <summary>
		/// MRESの値を取得
		/// </summary>
		public int MResValue
		{
			get { return this.MRES & 0x7F; }
		}

		/// <summary>
		/// SRESの値を取得
		/// </summary>
		public int SResValue
		{
			get { return this.SRES & 0x3F; }
		}

		/// <summary>
		/// Copies the sent SID so the serial check in SendAndRecv passes.
		/// </summary>
		public void DebugSetResult(byte sid)
		{
			this.Header.SID = sid;
		}
	}

	internal class FinsCmdBase
	{
		public byte MRC { get; protected set; }
		public byte SRC { get; protected set; }
		public bool NeedResponse { get; protected set; } = true;
		public List<byte> Args { get; protected set; } = new List<byte>();
		public List<byte> Results { get; protected set; } = new List<byte>();

		/// <summary>
		/// SendAndRecv calls this for every command, so a subclass must override it or the send
		/// fails before anything is written.
		/// </summary>
		public virtual List<byte> GetArgs()
		{
			throw new NotSupportedException();
		}
	}

	internal class FinsReadMemoryAccessCommand : FinsCmdBase
	{
		public byte MemType { get; set; }
		public ushort MemCh { get; set; }
		public byte MemBit { get; set; }
		public ushort ElemNum { get; set; }

		public FinsReadMemoryAccessCommand()
		{
			// SendAndRecv copies this MRC/SRC pair into the frame header.
			MRC = 0x01;
			SRC = 0x01;
		}

		public override List<byte> GetArgs()
		{
			List<byte> ret = new List<byte>();
			// Arguments go out in the order type, channel, bit, count, each as big-endian bytes.
			ret.AddRange(MemType.BeFrom());
			ret.AddRange(MemCh.BeFrom());
			ret.AddRange(MemBit.BeFrom());
			ret.AddRange(ElemNum.BeFrom());
			return ret;
		}

		/// <summary>
		/// コマンド結果からbool値を取得
		/// </summary>
		/// <returns>bool値</returns>
		public List<bool> GetValuesBit()
		{
			// Expects one byte per element and keeps only its lowest bit.
			if (this.Results.Count != this.ElemNum)
				throw Exceptions.Plc($"読み出しデータの長さが不正です。Request:{this.ElemNum},Result:{this.Results.Count}");
			List<bool> values = this.Results.ToList(x => (x & 0x01) != 0);
			return values;
		}

		/// <summary>
		/// コマンド結果からshort値を取得
		/// </summary>
		/// <returns>short値</returns>
		public List<Int16> GetValuesWord()
		{
			// Expects two bytes per element; the division is integer, e.g. 4 bytes for ElemNum 2
			// passes.
			if (this.Results.Count / 2 != this.ElemNum)
				throw Exceptions.Plc($"読み出しデータの長さが不正です。Request:{this.ElemNum},Result:{Results.Count / 2}");
			// Pairs bytes by index / 2 and reads each pair big-endian, e.g. 12 34 FF FE gives 4660
			// and -2.
			List<Int16> values = this.Results
				.Select((v, i) => new { v, i })
				.GroupBy(x => x.i / 2)
				.Select(g => g.Select(x => x.v))
				.ToList()
				.ToList(x => x.Int16FromBe16());
			return values;

		}

		/// <summary>
		/// 単体テスト用にダミーレスポンスを作る
		/// </summary>
		/// <param name="isBit">ビット指定の有無(falseだとWORD指定)</param>
		public void DebugSetResult(bool isBit)
		{
			// Sizes the zero-filled result to match the length checks in GetValuesBit and
			// GetValuesWord.
			this.Results = Enumerable.Repeat<byte>(0x00, this.ElemNum * (isBit ? 1 : 2)).ToList();
		}
	}

	internal class FinsWriteMemoryAccessCommand : FinsCmdBase
	{
		public byte MemType { get; set; }
		public ushort MemCh { get; set; }
		public byte MemBit { get; set; }
		/// <summary>
		/// Set only by SetValues, so it must be called before GetArgs; otherwise the count is 0 and
		/// no data follows.
		/// </summary>
		private ushort ElemNum { get; set; }
		private List<byte> WriteData { get; set; } = new List<byte>();

		public FinsWriteMemoryAccessCommand()
		{
			MRC = 0x01;
			SRC = 0x02;
		}

		public override List<byte> GetArgs()
		{
			List<byte> ret = new List<byte>();
			ret.AddRange(MemType.BeFrom());
			ret.AddRange(MemCh.BeFrom());
			ret.AddRange(MemBit.BeFrom());
			ret.AddRange(ElemNum.BeFrom());
			ret.AddRange(WriteData);
			return ret;
		}

		/// <summary>
		/// コマンドにbool値を書込む
		/// </summary>
		/// <param name="values">書込み値</param>
		public void SetValues(List<bool> values)
		{
			// The element count is cut to 16 bits.
			this.ElemNum = (ushort)values.Count();
			this.WriteData = values.ToList(x => (byte)(x ? 0x01 : 0x00));
		}

		/// <summary>
		/// コマンドにshort値を書込む
		/// </summary>
		/// <param name="values">書込み値</param>
		public void SetValues(List<Int16> values)
		{
			this.ElemNum = (ushort)values.Count();
			List<byte> ret = new List<byte>();
			foreach (var item in values)
			{
				// The cast keeps the bit pattern, so -2 is written as FF FE.
				ret.AddRange(((ushort)item).BeFrom());
			}
			this.WriteData = ret;
		}
	}
}
