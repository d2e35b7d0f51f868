/*
 * Reads a FANUC CNC's operation history through FOCAS to tell whether an operator action happened
 * since the previous poll. GetUserOpInfo opens a new time span and pauses history recording.
 * HistoryRecordTracking then checks the record count and a captured record against the
 * CapturedRecord snapshot, the newest changed records are searched for a user operation, and
 * recording restarts. Records are read in chunks of at most HistoryBufferNum numbers from
 * HistoryNoPairIter, through Rdophistry4 on Is3x controllers and Rdophistry otherwise. When
 * CanUseDll is false, HistoryDebug supplies counts and records instead of the library.
 */
using EvlaTix.KMLL;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing.Design;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KML.Configs;
using EvlaTix.KML.Machine;
using EvlaTix.KMLib;
using EvlaTix.NcLib;
using GalleVio.SqlServerModel;
using KOMMICS_LIB = GalleVio.SqlServerModel;
using System.Diagnostics;
using System.Runtime.InteropServices;

namespace EvlaTix.KML.Machine.Focas
{
	public partial class FocasEx : IFocasEx
	{
		#region PublicMethod

		/// <summary>
		/// Resumes history recording; GetUserOpInfo calls it in a finally block so recording
		/// restarts even when reading throws. Without a connection it reports success, so callers
		/// carry on.
		/// </summary>
		private bool Startophis()
		{
			if (IsConnect.Not()) return true;
			short ret;
			if (Retry(() => Focas1.cnc_startophis(Hndl), out ret, nameof(Focas1.cnc_startophis)).Not())
			{
				return false;
			}
			AddLog(nameof(Focas1.cnc_startophis));
			return true;
		}

		/// <summary>
		/// Pauses history recording so record numbers hold still while GetUserOpInfo reads them.
		/// </summary>
		private bool Stopophis()
		{
			if (IsConnect.Not()) return true;
			short ret;
			if (Retry(() => Focas1.cnc_stopophis(Hndl), out ret, nameof(Focas1.cnc_stopophis)).Not())
			{
				return false;
			}
			AddLog(nameof (Focas1.cnc_stopophis));
			return true;
		}

		/// <summary>
		/// Reads how many history records the CNC holds; totalCount stays 0 when disconnected or
		/// when the read fails.
		/// </summary>
		private bool Rdophisno(out ushort totalCount)
		{
			totalCount = 0;
			if (IsConnect.Not()) return true;
			ushort _hisno = 0;
			if (CanUseDll)
			{
				short ret;
				if (Retry(() => Focas1.cnc_rdophisno(Hndl, out _hisno), out ret, nameof(Focas1.cnc_rdophisno)).Not())
				{
					return false;
				}
			}
			else
			{
				HistoryDebug.cnc_rdophisno(Hndl, out _hisno);
			}
			totalCount = _hisno;

			AddLog($"{nameof (Focas1.cnc_rdophisno)} hisno={totalCount}");
			return true;
		}

		private bool Rdophistry(ushort s_no, ushort e_no, out List<(int index, Focas1.ODBHIS_data rec)> recs)
		{
			recs = new List<(int index, Focas1.ODBHIS_data rec)>();
			// The range is 1-based and inclusive and must fit one buffer; for example s_no=3,
			// e_no=7 asks for 5 records.
			if (s_no < 1 || e_no < 1 || s_no > e_no || (e_no - s_no + 1) > HistoryBufferNum)
			{
				Program.ThrowException(ResStr(53));
			}

			if (IsConnect.Not()) return true;
			var odbhis = new Focas1.ODBHIS();
			var length = (ushort) Marshal.SizeOf(odbhis);

			AddLog($"{nameof (Focas1.cnc_rdophistry)} call : hndl={Hndl} s_no={s_no} e_no={e_no} length={length}");
			if (CanUseDll)
			{
				short ret;
				if (Retry(() => Focas1.cnc_rdophistry(Hndl, s_no, e_no, length, odbhis), out ret, nameof(Focas1.cnc_rdophistry)).Not())
				{
					return false;
				}
			}
			else
			{
				HistoryDebug.cnc_rdophistry(Hndl, s_no, e_no, length, ref odbhis);
			}

			AddLog($"{nameof (Focas1.cnc_rdophistry)} ret");
			AddLog($"{nameof (Focas1.cnc_rdophistry)} odbhis.s_no:{odbhis.s_no} odbhis.e_no={odbhis.e_no}");
			var list = new List<Focas1.ODBHIS_data>
			{
				odbhis.data.data1,
				odbhis.data.data2,
				odbhis.data.data3,
				odbhis.data.data4,
				odbhis.data.data5,
				odbhis.data.data6,
				odbhis.data.data7,
				odbhis.data.data8,
				odbhis.data.data9,
				odbhis.data.data10
			};
			{
				// Slot i of the fixed structure holds record number s_no+i, so each slot is paired
				// with that number.
				var recCount = e_no - s_no + 1;
				for (var i = 0; i < recCount; i++)
				{
					recs.Add((s_no + i, list[i]));
				}
			}
			return true;
		}

		private bool Rdophistry4(ushort s_no, ushort e_no, out List<(int index, Focas1.ODBOPHIS4 rec)> recs)
		{
			recs = new List<(int index, Focas1.ODBOPHIS4 rec)>();
			if (s_no < 1 || e_no < 1 || s_no > e_no || (e_no - s_no + 1) > HistoryBufferNum)
			{
				Program.ThrowException(ResStr(54));
			}

			if (IsConnect.Not()) return true;
			var item = new Focas1.ODBOPHIS4();
			var recLength = (ushort) Marshal.SizeOf(item);
			// The buffer is sized for HistoryBufferNum records of the full structure size; records
			// placed in it may be shorter.
			var allocLength = (ushort) (recLength*HistoryBufferNum);
			byte[] alloc = new byte[allocLength];
			// _e_no and _length are passed by ref so the CNC can report what it actually returned;
			// readCount uses the returned _e_no.
			var _e_no = e_no;
			var _length = allocLength;

			AddLog($"{nameof (Focas1.cnc_rdophistry4)} call : hndl={Hndl} s_no={s_no} e_no={e_no} length={allocLength}");
			if (CanUseDll)
			{
				short ret;
				if (Retry(() => Focas1.cnc_rdophistry4(Hndl, s_no, ref _e_no, ref _length, alloc), out ret, nameof(Focas1.cnc_rdophistry4)).Not())
				{
					return false;
				}
				AddLog($"{nameof (Focas1.cnc_rdophistry4)} ret : e_no={_e_no} length={_length}");

				var _recs = new List<(int, Focas1.ODBOPHIS4)>();

				var readCount = _e_no - s_no + 1;

				// Records have variable length and each rec_len gives the step to the next. On the
				// first pass readOffsetLength is 0, so reading starts at byte 0; rec_len 20 then
				// 12 puts the second record at 20 and the third at 32. The loop stops once a full
				// structure no longer fits.
				var offset = 0;
				var readOffsetLength = 0;    // 何バイト読み込んでいるかを数える
				for (var i = 0; i < readCount && offset + recLength < allocLength; i++)
				{
					offset += readOffsetLength;
					byte[] ByteArray = alloc.Skip(offset).Take(recLength).ToArray();

					// Bytes are copied into unmanaged memory so Marshal.PtrToStructure can map
					// them onto the structure, and the memory is freed right after.
					var ptr = Marshal.AllocHGlobal(recLength);
					Marshal.Copy(ByteArray, 0, ptr, ByteArray.Length);
					var __item = (Focas1.ODBOPHIS4) Marshal.PtrToStructure(ptr, typeof (Focas1.ODBOPHIS4));
					Marshal.FreeHGlobal(ptr);

					readOffsetLength = __item.rec_head.rec_len;
					// A rec_len larger than the structure would step past what this layout
					// describes, so reading stops with an exception.
					if (readOffsetLength > recLength)
					{
						Program.ThrowException($"Unexpect record length {readOffsetLength}");
					}
					_recs.Add((s_no + i, __item));
				}
				recs = _recs;
			}
			else
			{
				// The count is taken before the call, so it follows the requested e_no, not the
				// returned one.
				var recCount = _e_no - s_no + 1;
				var __recs = new List<Focas1.ODBOPHIS4>();
				HistoryDebug.cnc_rdophistry4(Hndl, s_no, ref _e_no, ref _length, ref __recs);

				AddLog($"{nameof (Focas1.cnc_rdophistry4)} ret : e_no={_e_no} length={_length}");
				for (var i = 0; i < recCount; i++)
				{
					recs.Add((s_no + i, __recs[i]));
				}
			}
			return true;
		}

		// MONITORSIGNAL.CuttingSignalの値を求める
		public (bool result, bool isCutting) GetCuttingSignalValue()
		{
			// The first value tells whether the read worked and the second whether the signal is
			// on; any exception is logged and gives (false, false).
			try
			{
				if (IsConnect.Not()) return (false, false);

				// The cutting state is read from address F002, bit 6, as a boolean.
				var monSignalCuttingSignal = new McAdress
				{
					Name = "CuttingSignal",
					AddressNo = "F002",
					BitEnabled = true,
					Bit = 6,
					Unit = McAdressUnit.Boolean
				};
				double value;
				if (CanUseDll)
				{
					if (GetValueDbl(out value, monSignalCuttingSignal).Not())
						return (false, false);
				}
				else
				{
					// Without the library the value is random: it is 1 unless r equals 2.
					var r = Utils.GetRandom(0, 2);
					value = (r == 2 ? false : true).To01();
				}
				return (true, value.NearlyEquals(1));
			}
			catch (Exception e)
			{
				Program.SetErr(e);
				return (false, false);
			}
		}

		/// <summary>
		/// Splits record numbers into inclusive chunks of at most bufferNum. Descending order works
		/// on positions mirrored from the newest record and maps each chunk back. For example,
		/// totalCount=25, startNo=20, bufferNum=10 in descending order gives mirrored start 6,
		/// which yields (11,20) and then (1,10). limitCount caps the mirrored end, so a descending
		/// walk reaches only the newest limitCount numbers, and zero yields nothing.
		/// </summary>
		private IEnumerable<(ushort, ushort)> HistoryNoPairIter(int startNo, int totalCount, int bufferNum, bool isOrderAscending = true, int limitCount = ushort.MaxValue)
		{
			int count = Math.Min(totalCount, limitCount);
			if (count == 0)
			{
				yield break;
			}
			else
			{
				startNo = isOrderAscending ? startNo : totalCount - startNo + 1;
				int s_no = startNo;
				for (;;)
				{
					int e_no = Math.Min(s_no + bufferNum - 1, count);

					yield return isOrderAscending
						? ((ushort) s_no, (ushort) e_no)
						: ((ushort) (totalCount - e_no + 1), (ushort) (totalCount - s_no + 1));

					if (e_no >= count) break;
					s_no += bufferNum;
				}
			}
		}

		/// <summary>
		/// Picks the read call by controller type. A failed read leaves the list empty, so callers
		/// see no records rather than an error. In descending order each chunk is reversed so the
		/// newest record comes first.
		/// </summary>
		private IEnumerable<HistoryRecordItem> GetRdophistryAny((ushort Begin, ushort End) noPair, bool isAscending)
		{
			List<HistoryRecordItem> recs = new List<HistoryRecordItem>();
			if (Info.CncType.Is3x)
			{
				List<(int index, Focas1.ODBOPHIS4 rec)> recs4;
				Rdophistry4(noPair.Begin, noPair.End, out recs4);
				recs = recs4.Select(x => new HistoryRecordItem(x.index, x.rec)).ToList();
			}
			else
			{
				List<(int index, Focas1.ODBHIS_data rec)> recs3;
				Rdophistry(noPair.Begin, noPair.End, out recs3);
				recs = recs3.Select(x => new HistoryRecordItem(x.index, x.rec)).ToList();
			}

			if (isAscending.Not())
			{
				recs.Reverse();
			}
			return recs;
		}

		/// <summary>
		/// Returns true only when a snapshot already existed and history was neither cleared nor
		/// lost. diffRecNum counts records added since the snapshot; a snapshot TotalCount of 100
		/// with 105 now gives 5.
		/// </summary>
		private bool HistoryRecordTracking(out int diffRecNum)
		{
			diffRecNum = 0;
			var capturedRecord = CapturedRecord;
			ushort totalCount;
			if (Rdophisno(out totalCount).Not()) return false;

			// A count lower than the snapshot's means the history was cleared.
			var isClearedHistoryRecord = capturedRecord.TotalCount > totalCount;
			var isLostHistoryRecord = false;
			var recRangeError = false;
			if (isClearedHistoryRecord.Not() && capturedRecord.IsCaptured)
			{
				// 記録の消去がない
				{
					ushort targetNo = (ushort)capturedRecord.Item.No;
					var tempItems = GetRdophistryAny((targetNo, targetNo), false);
					// A different full key at the captured number means numbering has shifted. A
					// downward search with the shorter key finds where the record moved, and the
					// distance is added to diffRecNum.
					if (tempItems.Any() && capturedRecord.Item.GetKeyText(true).Equals(tempItems.First().GetKeyText(true)).Not())
					{
						// 作業者記録の上書きが発生したのでログインデータを同定させる
						Program.AddLog(this.Method(nameof(HistoryRecordTracking)), $"prev=[{capturedRecord.Item.GetKeyText(true)}] cur=[{tempItems.First().GetKeyText(true)}]", false);
						var text = capturedRecord.Item.GetKeyText(false);
						var item = RdopHistoryFindDescending(capturedRecord.Item.No,
							_ => text.Equals(_.GetKeyText(false)),
							HistoryFindLimit);
						if (item != null)
						{
							diffRecNum += (capturedRecord.Item.No - item.No);
						}
						else
						{
							isLostHistoryRecord = true;
						}
						recRangeError = true;
					}

					if (capturedRecord.TotalCount < totalCount)
					{
						diffRecNum += (totalCount - capturedRecord.TotalCount);
						recRangeError = true;
					}
				}
			}
			// The snapshot is renewed with the newest timestamped record whenever it is missing or
			// no longer valid. The return value still judges the old snapshot held in
			// capturedRecord.
			if ((isClearedHistoryRecord || recRangeError) || capturedRecord.IsCaptured.Not())
			{
				// 記録の消去がされた(0:記録なし)or 記録数が変わった場合はタイムスタンプが取れるレコードを取得する
				var item = RdopHistoryFindDescending(-1, _ => _.TimeStamp.HasTime,
					HistoryFindLimit);
				CapturedRecord = new RecordCaptureInfo
				{
					TotalCount = totalCount,
					Item = item
				};
			}

			return (isLostHistoryRecord.Not() && isClearedHistoryRecord.Not() && capturedRecord.IsCaptured);
		}

		private HistoryRecordItem RdopHistoryFindDescending(int startNo, Func<HistoryRecordItem, bool> matchFunc, int limit = ushort.MaxValue)
		{
			ushort totalCount;
			Rdophisno(out totalCount);
			// A startNo of 0 or less starts from the newest record. With no records the iterator
			// yields nothing and null is returned.
			if (startNo <= 0) startNo = Math.Max((int) totalCount, 1);

			foreach (var noPair in HistoryNoPairIter(startNo, totalCount, HistoryBufferNum, false, limit))
			{
				foreach (var item in GetRdophistryAny(noPair, false))
				{
					if (matchFunc(item))
					{
						return item;
					}
				}
			}
			return null;
		}

		private void ResetUserOpInfo(bool startDateReset = false)
		{
			var dt = DateTime.Now;
			// Each span starts where the previous one ended unless startDateReset is set, so spans
			// follow on from each other and end now.
			var info = new KMLib.FanucOpeHistoryFuncs.FanucUserOpSpanInfo
			{
				StartDate = startDateReset ? dt : PrevUserOpInfo.EndDate,
				EndDate = dt,
				IsRdopEnable = Info.IsRdopEnabled,
				RdopTimeStampInterval = Info.RdopTimeStampInterval
			};
			PrevUserOpInfo = info;
		}

		public KMLib.FanucOpeHistoryFuncs.FanucUserOpSpanInfo GetUserOpInfo(bool startDateReset = false)
		{
			ResetUserOpInfo(startDateReset);
			
			// FocasEx.IsRdopUse==False or FocasEx.Connect()==Falseの場合は何もせずにリターンする
			if (PrevUserOpInfo.IsRdopEnable.Not()) return PrevUserOpInfo;
			if (IsConnect.Not()) return PrevUserOpInfo;

			if (Debug)
			{
				HistoryDebug.Next();
				AddLog("GetUserOpInfo : " + HistoryDebug.GetHistoryDataSummary());
			}

			try
			{
				#region 割込み出来るようにして(切替時等で待ち時間ができるようにして)一通りの処理を済ませる

				Skin.ExceptionResult(() =>
				{
					// Recording is paused first and restarted in the finally block, so records do
					// not move while they are read.
					Stopophis();

					// オペレーション履歴記録の記録数が変わったか調べる
					// 作業者記録の追跡を行う
					int diffRecNum;
					var result = HistoryRecordTracking(out diffRecNum);

					// 作業者記録を検索する
					var item = RdopHistoryFindDescending(-1, _ => _.IsUserOperation,
						diffRecNum);
					PrevUserOpInfo.UserOperationState = item != null ? EvlaTix.KMLib.WorkerDataLinkages.WorkerStateType.Running : EvlaTix.KMLib.WorkerDataLinkages.WorkerStateType.NoActive;

					PrevUserOpInfo.IsTrackingOk = result;
				});

				#endregion
			}
			finally
			{
				Startophis();
			}
			return PrevUserOpInfo;
		}

		public void SetPrgPathDebug(string path)
		{
			PdfRdactptPath30i = path;
		}

		#endregion
	}
}
