/*
 * Drives a digital I/O unit over TCP using short text commands, and keeps local copies of all
 * input and output bits. Inputs are 16 I/O bits followed by 256 flags. Outputs are 16 I/O bits
 * followed by 64 ether bits. Bit numbers index these lists directly. A write changes the local
 * list, rebuilds the whole command for that group, and sends it only when it differs from the last
 * one sent. A read refreshes its group from the device at most once per 50 ms. All traffic goes
 * through SendAndRecv, which runs one command at a time on the connection.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
	/// <summary>
	/// VCシリーズ用（Simple I/O TCP）
	/// </summary>
	public class DioForSiOt : DioBase
	{
		public string IpAddress { get; set; } = "192.168.0.1";

		public int PortNo { get; set; } = 0x9c41;

		private TcpClientEx Tcp { get; set; }

		/// <summary>
		/// Indexes 0–15 are I/O inputs and 16–271 are flags, matching InFlagOffset.
		/// </summary>
		private List<bool> InValues { get; } = InTotalCount.Times(_ => false).ToList();

		/// <summary>
		/// Indexes 0–15 are I/O outputs and 16–79 are ether outputs, matching OutEtherOffset.
		/// </summary>
		private List<bool> OutValues { get; } = OutTotalCount.Times(_ => false).ToList();

		/// <summary>
		/// The last I/O command sent. A rebuilt command that matches it is skipped.
		/// </summary>
		private string LastOutIoCommand { get; set; } = "";

		private string LastOutEtherCommand { get; set; } = "";

		private DateTime LastRefreshIoStateDate { get; set; }

		private DateTime LastRefreshFlagStateDate { get; set; }

		public override bool Open(string deviceName)
		{
			Close();
			AddLog("Open START", false);

			try
			{
				Tcp = new TcpClientEx();
				Tcp.IsDebug = IsDebug;
				Tcp.NewLine = "\r\n";
				Tcp.ReceiveTimeout = 1000; //1秒
				Tcp.SendTimeout = 1000;

				// A failed connect throws. The catch then returns false with LastErrMsg set and
				// Tcp left null.
				Tcp.Connect(IpAddress, PortNo).IfFalseThenException(Exceptions.Initialization().Message);
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				Tcp = null;
				return false;
			}

			return true;
		}

		public override bool Close()
		{
			if (Tcp != null)
			{
				AddLog("Close START", false);
				Skin.ExceptionLog(() => Tcp.Close());
				Tcp = null;
			}

			return true;
		}

		public override bool InputBit(short bit, out bool on, bool writeLog = true)
		{
			on = false;

			try
			{
				if (!ChkOpen())
				{
					return false;
				}

				RefreshInState(bit, writeLog);
				// A bit outside the list reads as off instead of failing.
				on = InValues.ValueOrDefault(bit);

				if (writeLog)
				{
					AddLog($"{GetInName(bit)}={on.ToOnOff()}", false);
				}

				return true;
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				return false;
			}
		}

		public override bool OutputBit(short bit, bool on, bool writeLog = true)
		{
			try
			{
				if (writeLog)
				{
					AddLog($"{GetOutName(bit)}={on.ToOnOff()}", false);
				}

				if (!ChkOpen())
				{
					return false;
				}

				// An out-of-range bit is not stored. It matches no group, so nothing is sent.
				if (OutValues.ContainsIndex(bit))
				{
					OutValues[bit] = on;
				}

				if (IsOutIo(bit))
				{
					OutputIo(writeLog);
				}

				if (IsOutEther(bit))
				{
					OutputEther(writeLog);
				}

				return true;
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				return false;
			}
		}

		private void OutputIo(bool writeLog)
		{
			string sendText = "@W03";

			foreach (var index in 4.Times())
			{
				var s = 0;
				// Four bits make one hex digit, lowest bit first. If outputs 0–3 are on, off, on,
				// off, the digit is 1 + 4 = 5. The whole 16-bit group is always sent, not only the
				// changed bit.
				if (OutValues[index * 4 + 0])
				{
					s += 1;
				}
				if (OutValues[index * 4 + 1])
				{
					s += 2;
				}
				if (OutValues[index * 4 + 2])
				{
					s += 4;
				}
				if (OutValues[index * 4 + 3])
				{
					s += 8;
				}
				sendText += s.ToString("X1");
			}

			// 前回と同じ命令の場合は送信せず返す。
			if (sendText != LastOutIoCommand)
			{
				string text;
				SendAndRecv(sendText, out text, writeLog);

				// Updated only after a successful exchange, so a failed send is tried again on the
				// next write, even with the same bits.
				LastOutIoCommand = sendText;
			}
		}

		private void OutputEther(bool writeLog)
		{
			string sendText = "@W04";

			foreach (var index in 16.Times())
			{
				var s = 0;
				// Same packing as OutputIo, over 16 digits starting at index 16.
				if (OutValues[index * 4 + 0 + OutEtherOffset])
				{
					s += 1;
				}
				if (OutValues[index * 4 + 1 + OutEtherOffset])
				{
					s += 2;
				}
				if (OutValues[index * 4 + 2 + OutEtherOffset])
				{
					s += 4;
				}
				if (OutValues[index * 4 + 3 + OutEtherOffset])
				{
					s += 8;
				}
				sendText += s.ToString("X1");
			}

			// 前回と同じ命令の場合は送信せず返す。
			if (sendText != LastOutEtherCommand)
			{
				string text;
				SendAndRecv(sendText, out text, writeLog);

				LastOutEtherCommand = sendText;
			}
		}

		public override bool EchoBackBit(short bit, out bool on, bool writeLog = true)
		{
			on = false;

			try
			{
				if (!ChkOpen())
				{
					return false;
				}

				// Reads the device's actual output state back into OutValues for I/O bits. Ether
				// bits are not refreshed and return the cached value.
				RefreshOutState(bit, writeLog);
				on = OutValues.ValueOrDefault(bit);

				if (writeLog)
				{
					AddLog($"Echo {GetOutName(bit)}={on.ToOnOff()}", false);
				}

				return true;
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				return false;
			}
		}

		private void RefreshInState(short bit, bool writeLog)
		{
			if (IsInIo(bit))
			{
				RefreshIoState(writeLog);
			}

			if (IsInFlag(bit))
			{
				RefreshFlagState(writeLog);
			}
		}

		private void RefreshOutState(short bit, bool writeLog)
		{
			// Inの更新でOutも更新される
			if (IsOutIo(bit))
			{
				RefreshIoState(writeLog);
			}
		}

		/// <summary>
		/// <para>受ける値</para>
		/// <para>上位 IN3 IN2 IN1 IN0</para>
		/// <para>下位 OUT3 OUT2 OUT1 OUT0</para>
		/// </summary>
		private void RefreshIoState(bool writeLog)
		{
			// 最終更新日時から短時間の場合は実行しない。
			if (DateTimeMixIn.NearlyEquals(DateTime.Now, LastRefreshIoStateDate, IntMixIn.MSec(50)))
			{
				// Within 50 ms of the last refresh the cached values are reused, so polling
				// several bits in a row costs one exchange.
				return;
			}

			string recvText;
			SendAndRecv("@R01", out recvText, writeLog);

			if (IsDebug)
			{
				// The debug reply is all zeros after the header.
				recvText = $"@R0100000000";
			}

			foreach (var index in 4.Times())
			{
				// Each hex character after the 4-character header holds 4 bits, lowest bit first.
				// For example, 'A' becomes byte 0x0A, so bits 1 and 3 of that group are on.
				var iByte = ("0" + StringMixIn.Mid(recvText, 4 + index, 1)).HexStrToBytes()[0];
				var bits = new BitArray(new[] { iByte });

				foreach (var bitIndex in 4.Times())
				{
					InValues[index * 4 + bitIndex] = bits[bitIndex];
				}
			}

			foreach (var index in 4.Times())
			{
				// Characters 8–11 carry the output state, which replaces OutValues.
				var oByte = ("0" + StringMixIn.Mid(recvText, 8 + index, 1)).HexStrToBytes()[0];
				var bits = new BitArray(new[] { oByte });

				foreach (var bitIndex in 4.Times())
				{
					OutValues[index * 4 + bitIndex] = bits[bitIndex];
				}
			}

			// Stamped only after a successful parse, so after a failed exchange the next call
			// tries again.
			LastRefreshIoStateDate = DateTime.Now;
		}

		private void RefreshFlagState(bool writeLog)
		{
			// 最終更新日時から短時間の場合は実行しない。
			if (DateTimeMixIn.NearlyEquals(DateTime.Now, LastRefreshFlagStateDate, IntMixIn.MSec(50)))
			{
				return;
			}

			string recvText;
			SendAndRecv($"@R22", out recvText, writeLog);

			if (IsDebug)
			{
				recvText = $"@R22{new string('0', 64)}";
			}

			foreach (var index in 64.Times())
			{
				// 64 hex characters give 64 × 4 = 256 flags, placed from InFlagOffset on.
				var iByte = ("0" + StringMixIn.Mid(recvText, 4 + index, 1)).HexStrToBytes()[0];
				var bits = new BitArray(new[] { iByte });

				foreach (var bitIndex in 4.Times())
				{
					InValues[index * 4 + bitIndex + InFlagOffset] = bits[bitIndex];
				}
			}

			LastRefreshFlagStateDate = DateTime.Now;
		}

		private void SendAndRecv(string sendText, out string recvText, bool writeLog)
		{
			recvText = "";

			// ポーリングと書きこみが競合した時に例外が発生することがあるので、ロックをかける。
			lock (Tcp)
			{
				// Send and receive stay paired under one lock, so a poll running at the same time
				// cannot take another command's reply.
				Tcp.Send(sendText, writeLog).IfFalseThenException(Exceptions.Communication().Message);
				Tcp.Recv(out recvText, writeLog).IfFalseThenException(Exceptions.Communication().Message);

				if (IsDebug)
				{
					// In debug mode the command is echoed back, so the header check passes.
					recvText = sendText;
				}

				// The reply must start with the command's first four characters, such as "@R01";
				// otherwise a communication exception is thrown.
				recvText.StartsWith(StringMixIn.Left(sendText, 4)).IfFalseThenException(Exceptions.Communication().Message);
			}
		}

		private bool ChkOpen()
		{
			if (IsOpen.Not())
			{
				LastErrMsg = Exceptions.NotInitialized().Message;
				return false;
			}

			return true;
		}

		public override bool IsOpen => Tcp != null;

		public bool IsConnected => Tcp?.Connected ?? false;

		public override bool SetInterrupt(short bit, DioInterruptMode mode)
		{
			return true;
		}

		#region InBit

		public static short InIoCount => 16;

		public static short InFlagCount => 256;

		public static short InFlagOffset => InIoCount;

		public static short InTotalCount => (InIoCount + InFlagCount).ToShort();

		private static bool IsInIo(short bit)
		{
			return bit.ToInt().IsBetween(0, InIoCount - 1);
		}

		private static bool IsInFlag(short bit)
		{
			return bit.ToInt().IsBetween(InFlagOffset, InFlagOffset + InFlagCount - 1);
		}

		public static string GetInName(short bit)
		{
			if (DioForSiOt.IsInIo(bit))
			{
				// Names count from 1: bit 0 is IN1 and bit 16 is FLAG1.
				return $"IN{bit + 1}";
			}

			if (DioForSiOt.IsInFlag(bit))
			{
				return $"FLAG{bit - InFlagOffset + 1}";
			}

			return $"No{bit}";
		}

		#endregion

		#region OutBit

		public static short OutIoCount => 16;

		public static short OutEtherCount => 64;

		public static short OutEtherOffset => OutIoCount;

		public static short OutTotalCount => (OutIoCount + OutEtherCount).ToShort();

		private static bool IsOutIo(short bit)
		{
			return bit.ToInt().IsBetween(0, OutIoCount - 1);
		}

		private static bool IsOutEther(short bit)
		{
			return bit.ToInt().IsBetween(OutEtherOffset, OutEtherOffset + OutEtherCount - 1);
		}

		public static string GetOutName(short bit)
		{
			if (DioForSiOt.IsOutIo(bit))
			{
				// Bit 0 is OUT1.
				return $"OUT{bit + 1}";
			}
			if (DioForSiOt.IsOutEther(bit))
			{
				return $"ETHER{bit - InFlagOffset + 1}";
			}
			return $"No{bit}";
		}

		#endregion
	}
}
