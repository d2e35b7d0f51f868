/*
 * Reads tool-life data, tool auto-management data, machine limits, the active program position and
 * the current G-codes from the CNC through FOCAS calls, and stores or returns the results.
 * Tool-life values come from macro variables, P-code macro variables or registers.
 * GetToolLifeForMacro passes each range to GetMacroToolLife, GetPMacroToolLife or GetMacroValues2,
 * depending on the macro kind and the CNC type. RefreshToolManageInfo reads tool-management ranges
 * into ToolManageSeq, and GetToolAutoManageInfo later expands that group data per tool. Most
 * readers return early when not connected, and several fill the results with time-based values in
 * Debug mode or when the DLL cannot be used.
 */
using EvlaTix.KMLL;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.NcLib;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using static Focas1;
using static EvlaTix.KMLib.AnyClass;
using static EvlaTix.KMLib.Mc.McPrgFuncs;
using static System.Math;
namespace EvlaTix.KML.Machine.Focas
{
    /// <summary>
    /// FanucのFocasクラス
    /// </summary>
    public partial class FocasEx : IFocasEx
    {
        /// <summary>
        /// マクロから工具寿命情報を取得。
        /// </summary>
        /// <param name="macroSet">対象(VARNO、工具情報)</param>
        /// <param name="isPMacro">PマクロならTrue</param>
        /// <returns>(工具番号、寿命)</returns>
        private Dictionary<int, double> GetToolLifeForMacro(List<KeyValuePair<int, ToolLifeMacroInfo>> macroSet, bool isPMacro)
        {
            if (!IsConnect || macroSet.IsNullOrEmpty())
            {
                return new Dictionary<int, double>();
            }
            // Entries are sorted by variable number so that each group below covers ascending
            // variables.
            List<KeyValuePair<int, ToolLifeMacroInfo>> targetInfos = macroSet.OrderBy(x => x.Value.GetVarNo()).ToList();
            List<List<KeyValuePair<int, ToolLifeMacroInfo>>> rangeInfos = new List<List<KeyValuePair<int, ToolLifeMacroInfo>>>();
            KeyValueList<int, ToolLifeMacroInfo> tempRangeInfo = new KeyValueList<int, ToolLifeMacroInfo>();
            foreach (KeyValuePair<int, ToolLifeMacroInfo> target in targetInfos)
            {
                // A new group is started once the current one is non-empty, because the inner
                // Count < 1 test cannot hold there. Each group therefore ends up with one entry,
                // and each read below spans a single variable.
                if (tempRangeInfo.Count <= 0)
                {
                    tempRangeInfo.Add(target);
                }
                else
                {
                    if (tempRangeInfo.Count < 1)
                    {
                        tempRangeInfo.Add(target);
                    }
                    else
                    {
                        rangeInfos.Add(tempRangeInfo);
                        tempRangeInfo = new KeyValueList<int, ToolLifeMacroInfo> { target };
                    }
                }
            }

            if (tempRangeInfo.Count > 0)
            {
                rangeInfos.Add(tempRangeInfo);
            }

            Dictionary<int, double> ret = new Dictionary<int, double>();
            foreach (List<KeyValuePair<int, ToolLifeMacroInfo>> rangeInfo in rangeInfos)
            {
                if (!rangeInfo.Any())
                {
                    continue;
                }

                // The range spans the lowest to the highest variable number in the group, so with
                // one entry Min and Max are equal.
                Range<int> range = new Range<int>(rangeInfo.Min(x => x.Value.GetVarNo()), rangeInfo.Max(x => x.Value.GetVarNo()));
                List<double> values;
                if (isPMacro)
                {
                    if (!GetPMacroToolLife(range, out values)) continue;
                }
                else
                {
                    // Only 3x and 0i CNC types use cnc_rdmacror2 through GetMacroToolLife; the
                    // others use GetMacroValues2. A failed read skips the group and leaves its
                    // keys out of the result.
                    if (!(Info.CncType.Is3x || Info.CncType.Is0i))
                    {
                        if (!GetMacroValues2(out values, range.Min, range.Max, out _)) continue;
                    }
                    else
                    {
                        if (!GetMacroToolLife(range, out values)) continue;
                    }
                }

                // Values are matched to keys by position, so the i-th value read belongs to the
                // i-th entry in the group's sorted order. Values that fail IsValue, such as empty
                // ones, are left out rather than stored.
                List<int> varNos = rangeInfo.Select(x => x.Key).ToList();
                for (int i = 0; i < varNos.Count; i++)
                {
                    if (!values[i].IsValue()) continue;
                    ret[varNos[i]] = values[i];
                }
            }

            return ret;
        }
        /// <summary>
        /// PREGISTERから工具寿命情報を取得。
        /// </summary>
        /// <param name="registerSet">PREGISTER情報</param>
        /// <returns>(工具番号、寿命)</returns>
        private Dictionary<int, double> GetToolLifeForRegister(List<KeyValuePair<int, ToolLifeMacroInfo>> registerSet)
        {
            if (!IsConnect || registerSet.IsNullOrEmpty())
            {
                return new Dictionary<int, double>();
            }
            Dictionary<int, double> ret = new Dictionary<int, double>();
            // Each register is read on its own. A failed read leaves that key out of the result
            // instead of stopping the loop.
            foreach ((int varNo, ToolLifeMacroInfo registerInfo) in registerSet)
            {
                McAdress address = new McAdress
                {
                    Unit = registerInfo.AddressUnit,
                    AddressNo = registerInfo.Macro_RegisterStr,
                };
                if (GetValueDbl(out double toolLife, address, false))
                {
                    // In Debug mode a read value is replaced by 60 minus the current second, which
                    // gives a changing number for testing.
                    if (Debug) toolLife = 60 - DateTime.Now.Second;
                    ret[varNo] = toolLife;
                }
            }

            AddLog($"GetToolLifeForRegister Ret={ret.Select(x => $"{x.Key}:{x.Value}").JoinStr(",")} VarList={registerSet.Select(x => $"{x.Key}:{x.Value.Macro_RegisterStr}").JoinStr(",")}");
            return ret;
        }
        /// <summary>
        /// cnc_rdmacror2を取得する。
        /// </summary>
        /// <param name="varRange">変数範囲</param>
        /// <param name="valueList">(変数番号、値。値の無い場合は-1)</param>
        /// <returns>成功＝True</returns>
        public bool GetMacroToolLife(Range<int> varRange, out List<double> valueList)
        {
            // When not connected, the method reports success with an empty list, so callers find
            // no values to copy.
            valueList = new List<double>();
            if (!IsConnect)
            {
                return true;
            }
            // The element count is the range Width plus one, and it sizes the pinned buffer that
            // cnc_rdmacror2 fills.
            int varCount = varRange.Width + 1;
            if (!Debug)
            {
                PinnedArray<double> arr = new PinnedArray<double>(varCount);
                // The pinned array is disposed on both the failure path and the success path, so
                // the unmanaged buffer is freed either way.
                if (!Retry(() => cnc_rdmacror2(Hndl, varRange.Min, ref varCount, arr.ArrayPtr), $"cnc_rdmacror2 range[{varRange.Min},{varRange.Max}]")) { arr.Dispose(); return false; }
                valueList = arr.ToList();
                arr.Dispose();
            }
            else
            {
                for (int i = 0; i < varCount; i++)
                {
                    // The debug values are 60 + 2i minus the current second. For example, at
                    // second 10 the third variable (i = 2) gets 54.
                    valueList.Add(60 + i - DateTime.Now.Second + i);
                }
            }

            AddLog($"cnc_rdmacror2 VarRange[{varRange.Min},{varRange.Max}] Ret={valueList.JoinStr(",")}");
            return true;
        }
        /// <summary>
        /// cnc_rdpmacrr2を取得する。
        /// </summary>
        /// <param name="varRange">変数範囲</param>
        /// <param name="valueList">(変数番号、値。値の無い場合は-1)</param>
        /// <returns>成功＝True</returns>
        public bool GetPMacroToolLife(Range<int> varRange, out List<double> valueList)
        {
            valueList = new List<double>();
            if (!IsConnect)
            {
                return true;
            }
            int varCount = varRange.Width + 1;
            IODBPR valueClass = new IODBPR();
            // The buffer length is a 12-byte header plus 8 bytes per variable. For example, 3
            // variables give 12 + 24 = 36.
            ushort length = (ushort)(12 + 8 * varCount);
            if (!Debug)
            {
                if (!Retry(() => cnc_rdpmacror(Hndl, varRange.Min, varRange.Max, length, valueClass),
                "cnc_rdpmacror"))
                {
                    return false;
                }
            }
            else
            {
                for (int i = 0; i < varCount; i++)
                {
                    // Debug mode writes time-based values straight into DataList with a zero
                    // exponent instead of calling the CNC.
                    valueClass.data.DataList[i].mcr_val = 60 + i - DateTime.Now.Second + i;
                    valueClass.data.DataList[i].dec_val = 0;
                }
            }
            List<IODBPR_data> datas = valueClass.data.DataList;
            for (int i = 0; i < varCount; i++)
            {
                double val = 0;
                IODBPR_data value = datas[i];
                // A pair of mcr_val 0 and dec_val -1 marks an empty variable and becomes NaN. Any
                // other pair is scaled by ten to the power of minus dec_val, so mcr_val 12345 with
                // dec_val 3 gives 12.345.
                if (value.mcr_val == 0 && value.dec_val == -1)
                {
                    val = double.NaN;
                }
                else
                {
                    val = value.mcr_val * Pow(10, -value.dec_val);
                }
                valueList.Add(val);
            }

            AddLog($"cnc_rdpmacror S,E={valueClass.datano_s},{valueClass.datano_e}" +
                $" ret=" +
                $"{valueClass.data.DataList.Select(x => $"[{x.mcr_val}|{x.dec_val}]").JoinStr(",")}" +
                $" values={valueList.JoinStr(",")}");
            return true;
        }
        /// <summary>
        /// 工具自動管理情報を取得する。
        /// </summary>
        public Dictionary<string, ToolAutoManageInfo> GetToolAutoManageInfo()
        {
            // The JTEKT path is checked before the EnableToolManage and connection checks, so it
            // returns its cached set even when those would fail.
            if (EvlaTix.KMLL.Program.Logger.McInfo.IsFanucAndJTEKT)
            {
                return GetToolAutoManageInfoForJTEKT();
            }

            if (!Info.EnableToolManage || !IsConnect)
            {
                return new Dictionary<string, ToolAutoManageInfo>();
            }
            Dictionary<string, ToolAutoManageInfo> retSet = new Dictionary<string, ToolAutoManageInfo>();
            // Group-level settings are copied into a new object for each tool in the group, so
            // tools do not share one instance. A tool number that appears in several groups keeps
            // the values of the last group visited.
            foreach ((int grpNo, ToolAutoManageInfo autoManageInfo) in ToolManageSeq.GrpManageInfoSet)
            {
                // Groups with no entry in ToolNoSet contribute no tools.
                if (!ToolManageSeq.ToolNoSet.ContainsKey(grpNo)) continue;
                foreach (int toolNo in ToolManageSeq.ToolNoSet[grpNo])
                {
                    ToolAutoManageInfo newInfo = new ToolAutoManageInfo();
                    retSet[toolNo.ToString()] = newInfo;
                    newInfo.CopyFrom(autoManageInfo);
                }
            }
            return retSet;
        }

        /// <summary>
        /// JTEKTタイプの工具自動管理を取得する。
        /// </summary>
        public Dictionary<string, ToolAutoManageInfo> GetToolAutoManageInfoForJTEKT()
        {
            Dictionary<string, ToolAutoManageInfo> retSet = new Dictionary<string, ToolAutoManageInfo>();
            // A copy is made for each entry in JtektToolMngFunc.ToolNoMngSet, keyed by the tool
            // number as a string.
            foreach ((int tNo, ToolAutoManageInfo autoManageInfo) in JtektToolMngFunc.ToolNoMngSet)
            {
                ToolAutoManageInfo newInfo = new ToolAutoManageInfo();
                retSet[tNo.ToString()] = newInfo;
                newInfo.CopyFrom(autoManageInfo);
            }
            return retSet;
        }
        #region 工具寿命

        /// <summary>
        /// 工具寿命情報を更新
        /// </summary>
        public void RefreshToolManageInfo()
        {
            if (!IsConnect)
            {
                return;
            }

            if (!Config.ToolManageEnabled)
            {
                return;
            }

            // JTEKT machines read tool life through JtektToolMngFunc and return before the
            // EnableToolManage check, so that flag does not affect them.
            if (EvlaTix.KMLL.Program.Logger.Config.McInfo.MachineMakerIsJTEKT)
            {
                JtektToolMngFunc.ReadJtektToolLife(Hndl);
                return;
            }

            if (!Info.EnableToolManage)
            {
                return;
            }

            (int startToolNo, int endToolNo) = ToolManageSeq.GetToolGrpRange();
            // The tool range comes from ToolManageSeq, and the read results are written back into
            // ToolManageSeq by ReadToolMngInfo.
            ReadToolMngInfo((short)startToolNo, (short)endToolNo);
        }
        /// <summary>
        /// 工具情報を読み込む。
        /// </summary>
        /// <param name="start">開始工具番号</param>
        /// <param name="end">終了工具番号</param>
        private void ReadToolMngInfo(short start, short end)
        {
            short currentStart = start;
            // When start equals end, that single tool is read.
            while (currentStart <= end)
            {
                // Each chunk ends at most 1000 numbers past its start, and the next chunk starts
                // at the previous end. For example, 1 to 2500 is read as 1–1001, 1001–2001 and
                // 2001–2500, so each boundary number falls in two chunks.
                short end2 = (short)(currentStart + 1000 < end ? currentStart + 1000 : end);
                IODBTR2 odb = new IODBTR2();
                short size = Marshal.SizeOf(odb).ToShort();
                int length = end2 - currentStart + 1;
                if (CanUseDll)
                {
                    // A failed read stops the whole loop, so later chunks are not read or stored.
                    if (!Retry(() => cnc_rdtoolrng(Hndl, currentStart, end2, size, odb), "ReadToolMngInfo"))
                    {
                        break;
                    }
                }
                else
                {
                    // Without the DLL, each tool gets a synthetic triple of 1, the day times 10,
                    // and the current second, laid out three ints per tool.
                    odb.datano_s = currentStart;
                    odb.datano_e = end2;
                    odb.data.item = new int[length * 3];
                    for (int i = 0; i < odb.data.item.Length; i += 3)
                    {
                        odb.data.item[i] = 1;
                        odb.data.item[i + 1] = DateTime.Now.Day * 10;
                        odb.data.item[i + 2] = DateTime.Now.Second;
                    }
                }
                // The data is resized to one entry per tool in the chunk before ItemDataList is
                // built and handed to ToolManageSeq.
                odb.data.ResizeData(length);
                List<IODBTR_data> values = odb.data.ItemDataList;
                List<string> logs = values.Select(x => x.ToStr()).ToList();
                ToolManageSeq.SetToolManageInfo(currentStart, end2, values);
                AddDetailLog($"cnc_rdtoolrng s={odb.datano_s} e={odb.datano_e} {logs.JoinStr(",")}");
                // The loop ends once the chunk reaches end. Without this check, currentStart would
                // stay at end and the last chunk would be read forever.
                if (end2 >= end) break;
                currentStart = end2;
            }
        }
        #endregion
        #region Getters
        /// <summary>
        /// 最大フィードレートを取得する。
        /// </summary>
        /// <param name="isInch">インチ軸か？</param>
        private void GetMaxFeedRate(bool isInch)
        {
            try
            {
                if (!IsConnect)
                {
                    return;
                }

                // The coefficient of the first enabled axis is used, or 0 if none is enabled. It
                // only affects the 3x branch, where the parameter is divided by it.
                double axisCoe = AxisEnableds.Where(x => x.Value).Select(x => AxisCoes[x.Key]).FirstOrDefault();
                double value;
                if (Info.CncType.Is3x)
                {
                    // A failed parameter read throws, and the catch below passes the error to
                    // SetErr, so MaxFeedRate keeps its earlier value.
                    if (!ReadCnc2WordParameter(1430, 0, out int param)) EvlaTix.KMLL.Program.ThrowException();
                    value = param / axisCoe;
                }
                else
                {
                    if (!ReadCnc2WordParameter(1422, 0, out int param)) EvlaTix.KMLL.Program.ThrowException();
                    // For non-3x types, inch machines scale the parameter by 0.1 before the
                    // inch-to-mm conversion below.
                    value = param.ToDbl() * (isInch ? 0.1 : 1);
                }

                if (isInch)
                {
                    value = InchToMm(value);
                }

                Info.MaxFeedRate = value;
            }
            catch (Exception ex)
            {
                EvlaTix.KMLL.Program.SetErr(ex);
            }
        }
        /// <summary>
        /// 主軸最大回転数を取得する。
        /// </summary>
        private void GetMaxMainAxisRev()
        {
            try
            {
                if (!IsConnect)
                {
                    return;
                }

                // All four parameters must be read. If any read fails, the catch reports it and
                // MaxMainAxisRev is not assigned.
                if (!ReadCnc2WordParameter(3741, 0, out int param1)) EvlaTix.KMLL.Program.ThrowException();
                if (!ReadCnc2WordParameter(3742, 0, out int param2)) EvlaTix.KMLL.Program.ThrowException();
                if (!ReadCnc2WordParameter(3743, 0, out int param3)) EvlaTix.KMLL.Program.ThrowException();
                if (!ReadCnc2WordParameter(3744, 0, out int param4)) EvlaTix.KMLL.Program.ThrowException();
                // The stored maximum is the largest of the four parameter values.
                Info.MaxMainAxisRev = new double[4] { param1, param2, param3, param4 }.Max();
            }
            catch (Exception ex)
            {
                EvlaTix.KMLL.Program.SetErr(ex);
            }
        }
        /// <summary>
        /// 現在位置情報を取得する
        /// </summary>
        public bool GetNowBlockInfo(out int prgBlockNo)
        {
            prgBlockNo = 0;
            short ret = 0;
            // The program name is cleared first so that a stale name from a previous call does not
            // survive a read that yields no program number.
            RdactptPrgName = "";
            if (!IsConnect)
            {
                return true;
            }

            Byte[] dataArray = new Byte[1024];
            if (CanUseDll)
            {
                ret = cnc_pdf_rdactpt(Hndl, dataArray, out prgBlockNo);
                // Reject, mode and busy results are not treated as failures; the block number is
                // reset to 0 and the path in the buffer is still parsed. Any other error that
                // ChkRet rejects returns false.
                if (ret.EqualsAny(new[] { focas_ret.EW_REJECT.ToShort(), focas_ret.EW_MODE.ToShort(), focas_ret.EW_BUSY.ToShort() }))
                {
                    prgBlockNo = 0;
                }
                else if (!ChkRet(ret, "cnc_pdf_rdactpt", false))
                {
                    return false;
                }
            }
            else
            {
                // Without the DLL, block 2 and a path built from the debug path and program name
                // stand in for the CNC reply.
                prgBlockNo = 2;
                string temp = $"{DebugActptPath}O{DebugPrgName:0000}";
                dataArray = Encoding.ASCII.GetBytes(temp);
            }

            // The buffer is decoded as ASCII and its trailing nulls are trimmed before the path is
            // parsed.
            string uNamePath = Encoding.ASCII.GetString(dataArray).DeleteNullBack();
            // The returned block number is one more than the value read, so the reject case yields
            // 1 and the debug case yields 3.
            prgBlockNo++;
            int prgToNo = PathToNo(uNamePath);
            // RdactptPrgName is set only when PathToNo does not return -1.
            if (prgToNo != -1)
            {
                RdactptPrgName = PrgNoToStr(PathToNo(uNamePath));
            }

            PdfRdactptPath30i = uNamePath;
            AddDetailLog($"cnc_pdf_rdactpt prgBlockNo={prgBlockNo} ret={ret} prgName={uNamePath} ToNo={prgToNo}");
            return true;
        }
        #endregion
        #region GCode
        /// <summary>
        /// 現在のG-Codeを取得する。
        /// </summary>
        /// <param name="gCodes">返されるGCodes。ヘッダを含まない純粋なGCodeのみ。</param>
        /// <param name="disableMainAxisOverride">主軸オーバーライド禁止？</param>
        /// <param name="isOneShot">OneShot＝True(FanucOiにString[2]を使用してはならないため)</param>
        private bool GetNowGCodes(out List<double> gCodes, out bool disableMainAxisOverride, bool isOneShot)
        {
            gCodes = new List<double>();
            disableMainAxisOverride = false;
            if (!IsConnect)
            {
                return true;
            }

            ODBMDL_2 cncData = new ODBMDL_2();

            // Type -4 reads the one-shot G-codes and -1 reads all modal G-codes. The call runs
            // even in Debug mode, and the arrays are overwritten afterwards.
            if (!Retry(() => cnc_modal(Hndl, isOneShot ? (short)-4 : (short)-1, 0, cncData), "GetNowGCodes"))
            {
                return false;
            }
            if (Debug)
            {
                if (isOneShot)
                {
                    cncData.g_1shot = new byte[] { 128 | 9 };
                }
                else
                {
                    cncData.g_rdata = new byte[] { 128 | 2, 128 | 4, (byte)(DebugG90On ? 128 : 129), 128, 128, 128, 128, 128, 128, 128, 128, 128, 128, 128, 128, 128, 128 };
                }
            }
            byte[] dataArray = isOneShot ? cncData.g_1shot : cncData.g_rdata;
            for (int i = 0; i < dataArray.Length; i++)
            {
                int data = dataArray[i];
                // Bit 128 of each byte is taken as the override-disable flag. In one-shot mode,
                // bytes without it are skipped entirely.
                bool disableOverride = data.AnyBitOn(128);
                if (isOneShot && !disableOverride)
                {
                    continue;
                }

                data = data.ResetBit(128);
                // One-shot codes are looked up at index i + 300, which keeps them apart from the
                // modal codes at index i in the GCodes table. For example, modal byte 130 at index
                // 0 looks up GCodes[0, 2].
                int idx = i + (isOneShot ? 300 : 0);
                if (GCodes.ContainsKey(idx, data))
                {
                    double g = GCodes[idx, data];
                    gCodes.Add(g);
                    // Main-axis override is reported as disabled only when the code is in
                    // OverrideDisenableGs and its byte had bit 128 set.
                    if (OverrideDisenableGs.Contains(g) && disableOverride)
                    {
                        disableMainAxisOverride = true;
                    }
                }
            }

            AddDetailLog($"{nameof(GetNowGCodes)} {nameof(isOneShot)}={isOneShot} {nameof(gCodes)}={gCodes.JoinStr(",")} {nameof(dataArray)}={dataArray.JoinStr(",")}");
            return true;
        }
        #endregion
        
    }

}
