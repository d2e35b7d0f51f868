// The high-speed sampling (FOCAS2 cnc_sdt*: channel setting, start, read, cancel, end) of FocasEx, moved here
// from FocasEx.cs (Ralvero), FocasEx.AlarmAndHistoryTypes.cs and FocasEx.OperationHistory.cs as they stood.
using EvlaTix.FanucLib;
using EvlaTix.KML.Configs;
using EvlaTix.KML.Machine;
using EvlaTix.KML;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib;
using EvlaTix.NcLib;
using GalleVio.SqlServerModel;
using KOMMICS_LIB = GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Common;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Diagnostics;
using System.Drawing.Design;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using System;

namespace EvlaTix.KML.Machine.Focas
{
    public partial class FocasEx
    {
        /// <summary>
        /// 高速サンプリング時に使用する変数
        /// </summary>
        private List<int> HighSamplingLastOffsets { get; set; } = new List<int>();

        /// <summary>
        /// 高速サンプリング時に使用する変数
        /// </summary>
        private List<int> HighSamplingLastValues { get; set; } = new List<int>();

        /// <summary>
        /// 高速サンプリング対象ch情報
        /// </summary>
        public Ralvero.Common.Data.KeyValueList<int, AxisDetail> HighSamplingChConfigs { get; set; } = new Ralvero.Common.Data.KeyValueList<int, AxisDetail>();

    #region [ SDTサンプリング Focas2:cnc_sdtreadsmpl ]

    /// <summary>
    /// SDTサンプリングデータ取得
    /// </summary>
    /// <param name="samplingCount"> サンプリング個数</param>
    /// <param name="channelCount"> チャンネル数</param>
    public ReadResult SdtReadSampling(int samplingCount, short channelCount) {
      AddDetailLog($"{nameof(SdtReadSampling)} Start... {new { samplingCount, channelCount }}");

      var gcHandleList = new System.Collections.Generic.List<GCHandle>();

      var samplingData = new Focas1.ODBSDStruct[channelCount];
      var samplingDataGch = GCHandle.Alloc(samplingData, GCHandleType.Pinned);
      gcHandleList.Add(samplingDataGch);
      for (int i = 0; i < channelCount; i++) {
        // Each channel buffer and count cell is pinned so the native call can write through the
        // raw addresses; every handle is recorded so the finally block frees them even when the
        // read throws.
        var gch = GCHandle.Alloc(new ushort[10000], GCHandleType.Pinned);
        samplingData[i].chadata = gch.AddrOfPinnedObject();
        gcHandleList.Add(gch);

        var gchInt = GCHandle.Alloc(0, GCHandleType.Pinned);
        samplingData[i].count = gchInt.AddrOfPinnedObject();
        gcHandleList.Add(gchInt);
      }

      var result = new ReadResult(channelCount);
      try {
        Focas1.focas_ret ret;
        short samplingStatus;
        if (!Debug) {
          var tmst = DateTime.Now;
          ret = (Focas1.focas_ret)Focas1.cnc_sdtreadsmpl(Hndl, out samplingStatus, samplingCount, samplingData);
          result.TimeStamp = tmst;
          result.Status = (ReadResult.ReadStatus)samplingStatus; // サンプリングデータ状態
          result.IsSuccess = ret == Focas1.focas_ret.EW_OK;
          result.ResultNo = ret;
          for (int i = 0; i < channelCount; i++) {
            // The controller writes the number of samples actually read into the pinned int; only
            // that many shorts are copied, so readCount must not exceed the 10000 shorts allocated
            // per channel.
            int readCount = Marshal.ReadInt32(samplingData[i].count);
            var channelSamples = new short[readCount];
            Marshal.Copy(samplingData[i].chadata, channelSamples, 0, readCount);

            var resultIntList = new System.Collections.Generic.List<int>();
            foreach (var dataShort in channelSamples) {
              var lastValue = HighSamplingLastValues[i];
              var offset = HighSamplingLastOffsets[i];
              var roundNow = (int)dataShort;

              // -1 in HighSamplingLastValues marks a channel with no previous sample; the first
              // sample is then its own reference and cannot trigger a wrap correction. A genuine
              // raw -1 is treated the same way.
              if (lastValue.Equals(-1)) lastValue = roundNow;
              // A jump of more than half the 16-bit range between consecutive samples is taken as
              // the raw counter wrapping, so the running offset moves by one full 65536 the other
              // way. Example: last 32700, now -32700 gives a difference of -65400, so offset rises
              // by 65536 and the value becomes 32836, continuing upward.
              if (Math.Abs(roundNow - lastValue) > 32768) {
                offset += (roundNow - lastValue > 0 ? -65536 : 65536);
              }
              resultIntList.Add(roundNow + offset);

              // Offset and last raw value persist per channel across calls, so the correction
              // carries over between reads; they must be updated after every sample, not once per
              // channel.
              HighSamplingLastOffsets[i] = offset;
              HighSamplingLastValues[i] = roundNow;
            }
            result[i] = resultIntList.Select(x => x.ToFloat()).ToList();
          }
        } else {
          ret = Focas1.focas_ret.EW_OK;
          samplingStatus = 0;
          for (int i = 0; i < channelCount; i++) {
            var now = DateTime.Now;
            // Debug values follow the clock: seconds plus fraction, shifted by 10 per channel,
            // scaled by 10, minus 1000. Example: second 30.5 on channel 1 gives (30.5+10)*10-1000
            // = -595; in minutes divisible by 5 it is multiplied by 10 to simulate a spike.
            double ranIntValue = (now.Second + now.Millisecond / 1000.0 + i * 10) * 10 - 1000;
            if (now.Minute % 5 == 0) {
              ranIntValue *= 10;
            }
            var randList = new List<int>();
            for (int j = 0; j < samplingCount; j++) {
              randList.Add((ranIntValue + Utils.GetRandom<double>(0, 10)).ToInt());
            }
            HighSamplingLastOffsets[i] = Utils.GetRandom<int>(0, 100);
            result[i] = randList.Select(x => x.ToFloat()).ToList();
            // LastOrDefault(-1) leaves the no-previous-sample marker when samplingCount is zero.
            HighSamplingLastValues[i] = randList.LastOrDefault(-1);
          }
        }
        // 複数チャンネルに渡って読んだ時に0番目にSr_spd202、1番目にSr_spd201が入ってしまうことへの対策。
        // （入る問題自体は直さない。）順序を入れ替えて渡す。
        SortResult(result);
        AddDetailLog($"{nameof(SdtReadSampling)} End. {new { ret, samplingStatus = (ReadResult.ReadStatus)samplingStatus, result.SamplingCount, LatestData = result.Select(x => x.LastOrDefault(-1f)).JoinStr(","), HighSamplingLastOffsets = HighSamplingLastOffsets.JoinStr(","), HighSamplingChConfigs = HighSamplingChConfigs.Select(x => x.Key).JoinStr(",")}}");
        return result;
      } catch {
        throw;
      } finally {
        // Handles are freed only after all Marshal reads from the buffers are done; freeing
        // earlier would let the collector move or reclaim memory still being read.
        foreach (var gch in gcHandleList) {
          gch.Free();
        }
      }

      #region SortResult
      // Channels are reordered by the number key of HighSamplingChConfigs at the same index, so
      // the result comes out in ascending key order. SortedList.Add throws on a duplicate key, and
      // HighSamplingChConfigs must have at least as many entries as there are channels.
      void SortResult(ReadResult readResult) {
        // A copy is taken before Clear, because the sorted list holds references to the same
        // per-channel lists that are then re-added.
        var resultList = readResult.ToList(); // アドレス（角括弧のインデックス）振り直し
        var resultListSorted = new SortedList<int, System.Collections.Generic.List<float>>();
        for (int i = 0; i < resultList.Count; i++) {
          var (detailIndex, detail) = HighSamplingChConfigs[i];
          resultListSorted.Add(detailIndex, resultList[i]);
        }
        readResult.Clear();
        readResult.AddRange(resultListSorted.Select(x => x.Value));
      }
      #endregion
    }
    #endregion

    #region SDTサンプリングキャンセル
    /// <summary>
    /// SDTサンプリングキャンセル
    /// </summary>
    public bool SdtCancelSampling() {
      /* サンプリングの開始条件は、以下のとおり。
       * 1)電源投入
       * 2)REWIND signal投入
       * 3)CNC ALARM 503 発生
       * 4)内部マクロ Parameter No.6808 設定ビット投入
       *  EXSMPL の場合、条件2)～4) はSDT 機能が存在するのであれば常時有効です。
       *  条件1)の場合、再度電源投入が必要となります。
       */
      if (Debug) {
        return true;
      }
      var ret = (Focas1.focas_ret)Focas1.cnc_sdtcancelsmpl(Hndl);
      AddLog($"{nameof(SdtCancelSampling)} {new {ret}}");
      return ret == Focas1.focas_ret.EW_OK;
    }
    #endregion

    #region SDTサンプリング完了通知
    /// <summary>
    /// SDTサンプリング完了通知
    /// </summary>
    public bool SdtEndSampling() {
      if (Debug) {
        return true;
      }
      var ret = (Focas1.focas_ret)Focas1.cnc_sdtendsmpl(Hndl);
      AddLog($"{nameof(SdtEndSampling)} {new {ret}}");
      return ret == Focas1.focas_ret.EW_OK;
    }
    #endregion

		public bool SdtClearChannel()
		{
			if (Debug)
			{
				// デバッグ時は処理スキップ
				return true;
			}
			var ret = (Focas1.focas_ret) Focas1.cnc_sdtclrchnl(Hndl);
			AddLog($"{nameof(SdtClearChannel)} {new {ret}}");
			return (ret == Focas1.focas_ret.EW_OK);
		}

		public bool SdtSetChannel(HighSpeedSamplingSetting setting, Dictionary<McAxisType, int> axisIndexes)
		{
			
			sbyte ItemToAxisNo(KOMMICS_LIB.AxisDetail axisItem)
			{
				KOMMICS_LIB.AxisType type = axisItem.Axis;
				int absoNo;
				// Spindle axes are sent as negative axis numbers and feed axes as positive, which
				// is how the channel setting tells the two apart.
				if (type.IsMain())
				{
					absoNo = MainAxisIndexToAbsoNo(axisItem.MainAxisNo);
				}
				else
				{
					var axisIndex = type switch
					{
						KOMMICS_LIB.AxisType.INNER_NC_X => axisIndexes[McAxisType.X],
						KOMMICS_LIB.AxisType.INNER_NC_Z => axisIndexes[McAxisType.Y],
						KOMMICS_LIB.AxisType.INNER_NC_C => axisIndexes[McAxisType.C],
						KOMMICS_LIB.AxisType.INNER_NC_B => axisIndexes[McAxisType.B],
						KOMMICS_LIB.AxisType.INNER_NC_S => axisIndexes[McAxisType.Z],
						KOMMICS_LIB.AxisType.INNER_NC_T => axisIndexes[McAxisType.A0],
						_ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
					};
					absoNo = FeedAxisIndexToAbsoNo(axisIndex);
					// The feed axis index is zero-based, but the channel setting expects numbers
					// that start at 1.
					absoNo += 1;
				}

				return (sbyte) (absoNo * (type.IsMain() ? -1 : 1));
			}

			McAxisType ToMcAxisType(KOMMICS_LIB.AxisType type)
			{
				return type switch
				{
					KOMMICS_LIB.AxisType.INNER_NC_X => McAxisType.X,
					KOMMICS_LIB.AxisType.INNER_NC_Z => McAxisType.Y,
					KOMMICS_LIB.AxisType.INNER_NC_C => McAxisType.C,
					KOMMICS_LIB.AxisType.INNER_NC_B => McAxisType.B,
					KOMMICS_LIB.AxisType.INNER_NC_S => McAxisType.Z,
					KOMMICS_LIB.AxisType.INNER_NC_T => McAxisType.A0,
					_ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
				};
			}

			Focas1.IDBSDTCHAN CreateChConfig(KOMMICS_LIB.AxisDetail item, int channelNo)
			{
				return new Focas1.IDBSDTCHAN
				{
					chno = (sbyte) channelNo,
					type = (short) item.DataType,
					shift = 0,
					axis = ItemToAxisNo(item),
				};
			}

			int FeedAxisIndexToAbsoNo(int axisIndex)
			{
				if (FeedAxisSystemByteValues.Any().Not()) return axisIndex;
				return FindCurrentSystemIndex(FeedAxisSystemByteValues).ValueOrDefault(axisIndex, defaultValue: axisIndex);
			}

			int MainAxisIndexToAbsoNo(int axisIndex)
			{
				if (MainAxisSystemByteValues.Any().Not()) return axisIndex;
				// The spindle number is 1-based, so it is shifted down to look up the system byte
				// table and shifted back up afterwards.
				var idx = FindCurrentSystemIndex(MainAxisSystemByteValues).ValueOrDefault(axisIndex - 1, defaultValue: axisIndex - 1);
				return idx + 1;
			}

			string SdtChnlToLog(List<Focas1.IDBSDTCHAN> list)
			{
				var lines = new List<string>();
				foreach (var item in list)
				{
					lines.Add($"ChNo:{item.chno} Type:{item.type} Shift:{item.shift} Axis:{item.axis}");
				}
				return lines.Select(_ => _.AddBracket("[")).JoinStr(",");
			}

			var sdtchanList = new List<Focas1.IDBSDTCHAN>();
			var chNo = 1;

			var axisDetails = new KeyValueList<int, KOMMICS_LIB.AxisDetail>();

			// 送り軸の処理
			var axisDetail = setting.Detail.AxisDetails;
			// Feed axes are placed on the low channel numbers first and spindles after them, so
			// channel order follows this two-pass order.
			for (var i = 0; i < axisDetail.Count; i++)
			{
				var item = axisDetail[i];
				if (item.CheckValid(setting.Detail.MeasDevice).Not()) continue;
				if (item.Axis.IsServo().Not()) continue;

				// 各設定情報の取得
				var mcAxisDetail = ToMcAxisType(item.Axis);
				// An axis missing from axisIndexes is skipped and uses no channel number.
				if (axisIndexes.ValueOrDefault(mcAxisDetail, -1) < 0)
				{
					// 軸がない
					AddLog($"SdtSetChannel axisNotValid axis={mcAxisDetail}");
					continue;
				}

				var chConf = CreateChConfig(item, chNo);
				sdtchanList.Add(chConf);
				axisDetails.Add(i, item);
				chNo++;
			}

			// 主軸の処理
			for (var i = 0; i < axisDetail.Count; i++)
			{
				var item = axisDetail[i];
				if (item.CheckValid(setting.Detail.MeasDevice).Not()) continue;
				if (item.Axis.IsMain().Not()) continue;

				var chConf = CreateChConfig(item, chNo);
				sdtchanList.Add(chConf);
				axisDetails.Add(i, item);
				chNo++;
			}

			// With no valid channels, the controller is not called and the previous sampling state
			// is left as it was.
			if (sdtchanList.Count <= 0)
			{
				AddLog($"{Current.MethodName} No measurement data");
				return false;
			}

			Focas1.focas_ret ret;
			if (Debug.Not())
			{
				ret = (Focas1.focas_ret) Focas1.cnc_sdtsetchnl(Hndl, sdtchanList.Count.ToShort(), -1,
					sdtchanList.ToArray());
			}
			else
			{
				ret = Focas1.focas_ret.EW_OK;
			}
			// The per-channel state is reset to match the new channel count even when the
			// controller call fails.
			HighSamplingLastOffsets.Initialize(0, sdtchanList.Count);
			HighSamplingLastValues.Initialize(-1, sdtchanList.Count);
			HighSamplingChConfigs = axisDetails;
			AddLog($"{Current.MethodName} result={ret} sdtchanList={SdtChnlToLog(sdtchanList)}");

			AddLog($"{nameof (SdtSetChannel)} {new {ret, channelCount=sdtchanList.Count}}");

			// エラー耐性最低限で出力する
			if (ret == Focas1.focas_ret.EW_DATA)
			{
				var err = new Focas1.ODBERR();
				var ret2 = (Focas1.focas_ret) Focas1.cnc_getdtailerr(Hndl, err);
				AddLog($"cnc_getdtailerr ret={ret2} errNo={err.err_no} errDtNo={err.err_dtno}");
			}

			return (ret == Focas1.focas_ret.EW_OK);
		}

		private List<int> FindCurrentSystemIndex(List<byte> systemByteValue)
		{
			// With no target path set, entries for system bytes 0 and 1 both count as the current
			// path; otherwise only the path number plus one is matched.
			var systemFindNo = (DataTargetPathNo != 0)
				? new List<byte> {(byte)(DataTargetPathNo + 1)}
				: new List<byte> {0, 1};
			var indexes = new List<int>();
			for (var i = 0; i < systemByteValue.Count; i++)
			{
				if (systemFindNo.Contains(systemByteValue[i]))
				{
					indexes.Add(i);
				}
			}
			return indexes;
		}

		public bool SdtStartSampling(short pathNo)
		{
			Focas1.focas_ret ret;
			if (Debug.Not())
			{
				ret = (Focas1.focas_ret) Focas1.cnc_sdtstartsmpl(Hndl, pathNo, 0);
			}
			else
			{
				ret = Focas1.focas_ret.EW_OK;
			}
			AddLog($"{nameof (SdtStartSampling)} {new {ret, pathNo}}");
			return (ret == Focas1.focas_ret.EW_OK);
		}
    }
}
