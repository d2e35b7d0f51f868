/*
 * Reads diagnosis numbers, laser power, tool group numbers and bulk upload data from a CNC through
 * the FOCAS library, and decides the operation-panel history settings. The public getters feed
 * into three private readers for byte, 2-word and scaled-decimal diagnosis data. Each reader
 * returns success with empty or zero data when not connected. When CanUseDll is set, the reader
 * goes through Retry; otherwise it fills random debug values. Uploading needs the order
 * cnc_upstart3, then repeated cnc_upload3, then cnc_upend3, and the last call always runs in a
 * finally block.
 */
using Common = Ralvero.Common;
using EvlaTix.KMLL;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KML.Configs;
using EvlaTix.FanucLib;
using EvlaTix.KMLib;
using EvlaTix.KML.Machine.Focas;
using EvlaTix.KML.NcParamBackup;
using EvlaTix.NcLib;
using GalleVio;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Text;
using System.Threading;
using System.Xml.Serialization;

namespace EvlaTix.KML.Machine.Focas
{
    public partial class FocasEx : IFocasEx
    {
        void SetErr(string msg)
        {
            // Adds this instance's Name to the message so that errors from several controllers can
            // be told apart.
            Program.SetErr(Name, msg);
        }
        void SetTapInfoConfig()
        {
            // The four tap override values are copied into McInfo first, so the CopyFrom below
            // carries the new values into the logger's edited config.
            McInfo.TapOverrideEnabled = Info.TapOverrideEnabled;
            McInfo.TapOutOverride = Info.TapOutOverride;
            McInfo.TapOverrideType = Info.TapOverrideType;
            McInfo.TapReturnOverride = Info.TapReturnOverride;
            Program.Logger.EditedConfig.McInfo.CopyFrom(McInfo);
        }

        /// <summary>
        /// 簡易的な警告メッセージボックスを表示する。
        /// </summary>
        void ShowWarningMsg(string msg)
        {
            // Only one warning box is open at a time; a message that arrives while one is showing
            // is dropped, not queued.
            if (WarningMsgBox != null)
            {
                return;
            }
            WarningMsgBox = new MsgBox
            {
                Message = msg,
                TopMost = true,
                BackColor = System.Drawing.Color.LightGoldenrodYellow,
                Buttons = MsgBoxButtons.OK,
                Title = "",
            };
            // Clearing the field when the box closes is what lets a later call show a new box;
            // without it, every later warning would be dropped.
            WarningMsgBox.FormClosed += (_, _) =>
            {
                WarningMsgBox = null;
            };
            WarningMsgBox.Show();
        }

        #region Diagnosisパラメータ

        /// <summary>
        /// サーボ主回路電力積算値を取得する
        /// </summary>
        /// <param name="power"></param>
        /// <returns></returns>
        public bool GetServoPower(out int power)
        {
            // Reads diagnosis 4901 for all axes (-1) and sums the first ValidAxisCount words.
            return GetPower(out power, 4901, Info.ValidAxisCount);
        }

        public bool GetServoPower2(out int power)
        {
            // Passing axis 1 makes the reader request a single-axis length of 8 bytes for the same
            // diagnosis number.
            return GetPowerWithAxis(out power, 4901, Info.ValidAxisCount, 1);
        }

        /// <summary>
        /// スピンドル主回路電力積算値を取得する
        /// </summary>
        /// <param name="power"></param>
        /// <returns></returns>
        public bool GetSpindlePower(out int power)
        {
            return GetPower(out power, 4902, Info.ValidSpindleNum);
        }

        public bool GetSpindlePower2(out int power)
        {
            return GetPowerWithAxis(out power, 4902, Info.ValidSpindleNum, 1);
        }

        /// <summary>
        /// Reads diagnosis 360 for all axes, only to report whether the read succeeds; no value is
        /// handed back. Skipped cases count as success.
        /// </summary>
        public bool GetPulseSum()
        {
            //取得できない場合は取得処理しない
            if (IsConnect == false)
            {
                return true;
            }

            // Both conditions must hold: a 3x series control and a lat-B model. Any other control
            // skips the read.
            if (Info.CncType.Is3x == false || Info.Addinfo.IsModelLatB == false)
            {
                return true;
            }

#pragma warning disable CS0219 // 値が割り当てられた変数は、その値が使用されていないので、警告が発生しています。
            if (GetDiagnoss2WordData(360, -1, out var result) == false)
            {
                return false;
            }
#pragma warning restore CS0219 // 値が割り当てられた変数は、その値が使用されていないので、警告が発生しています。

            return true;
        }


        /// <summary>
        /// 主回路電力積算値を取得する
        /// </summary>
        /// <param name="power"></param>
        /// <returns></returns>
        bool GetPower(out int power, int dataNo, int validCount)
        {
            // Power is zeroed first, so the skipped cases (disconnected, other model) report 0
            // together with success.
            power = 0;
            //取得できない場合は取得処理しない
            if (IsConnect == false)
            {
                return true;
            }

            if (Info.CncType.Is3x == false || Info.Addinfo.IsModelLatB == false)
            {
                return true;
            }

            if (GetDiagnoss2WordData(Common.Data.IntMixIn.ToShort(dataNo), -1, out var result) == false)
            {
                return false;
            }

            // Take copes with validCount being larger than the array. Example: words [10, 20, 30,
            // 5] with validCount 3 give 10+20+30 = 60.
            power = result.Take(validCount).Sum();
            return true;
        }

        bool GetPowerWithAxis(out int power, int dataNo, int validCount, int axisNo)
        {
            power = 0;
            //取得できない場合は取得処理しない
            if (IsConnect == false)
            {
                return true;
            }

            if (Info.CncType.Is3x == false || Info.Addinfo.IsModelLatB == false)
            {
                return true;
            }

            if (GetDiagnoss2WordData(Common.Data.IntMixIn.ToShort(dataNo), Common.Data.IntMixIn.ToShort(axisNo), out var result) == false)
            {
                return false;
            }

            power = result.Take(validCount).Sum();
            return true;
        }

        /// <summary>
        /// Reads a diagnosis as 4-byte words. axisNo -1 requests every axis, and any other value
        /// requests one axis.
        /// </summary>
        bool GetDiagnoss2WordData(short dataNo, short axisNo, out int[] dataWords)
        {
            dataWords = new int[0];
            try
            {
                var axisCount = (axisNo == -1) ? MaxAxis : 1;
                // The request is a 4-byte header plus 4 bytes per axis. Example: MaxAxis 8 gives 4
                // + 32 = 36 bytes, and a single axis gives 8.
                var byteLength = 4 + 4 * axisCount;
                if (IsConnect == false)
                {
                    // When disconnected, the method returns success with the empty array, so
                    // callers that sum it get 0.
                    return true;
                }
                Focas1.ODBDGN_3 data = new Focas1.ODBDGN_3();
                byte[] ret;

                ///実機 or デバック
                if (CanUseDll == true)
                {
                    if (Retry(() => Focas1.cnc_diagnoss(Hndl, dataNo, axisNo, (short)byteLength, data), "GetDiagnoss2WordData") == false)
                    {
                        return false;
                    }
                }
                else
                {
                    // Without the DLL, 32 random values between -100 and 100 stand in for the
                    // controller reply.
                    data.ldatas = new int[32];
                    for (int i = 0; i < data.ldatas.Length; i++)
                    {
                        data.ldatas[i] = Common.Utils.GetRandom<int>(-100, 100);
                    }
                }

                dataWords = data.ldatas;

                ///取得値取扱用
                ret = BitConverter.GetBytes(data.type);
                AddDetailLog(string.Format("GetDiagnoss2WordData data No={0} axisNo={1} data.type1={2} data.type2={3} data.datano={4} data.ldatas={5}",
                    dataNo, axisNo, ret[0], ret[1], data.datano, data.ldatas.JoinStr(",")));
                return true;
            }
            catch (Exception e)
            {
                // Exceptions are reported through Program.SetErr and turned into a false return,
                // so callers never see them thrown.
                Program.SetErr(e);
                return false;
            }

        }

        /// <summary>
        /// Same flow as the word reader, but it returns the reply as single bytes. The temperature
        /// readers and the bit-parameter reader use this method.
        /// </summary>
        bool GetDiagnossByteData(short dataNo, short axisNo, out byte[] dataWords)
        {
            dataWords = new byte[0];

            try
            {
                var axisCount = (axisNo == -1) ? MaxAxis : 1;
                var byteLength = 4 + 4 * axisCount;
                if (IsConnect == false)
                {
                    return true;
                }
                Focas1.ODBDGN_3 data = new Focas1.ODBDGN_3();
                byte[] ret;

                ///実機 or デバック
                if (CanUseDll == true)
                {
                    if (Retry(() => Focas1.cnc_diagnoss(Hndl, dataNo, axisNo, (short)byteLength, data), "GetDiagnossByteData") == false)
                    {
                        return false;
                    }
                }
                else
                {
                    // Debug mode fills 32 random bytes between 0 and 255.
                    data.cdatas = new byte[32];
                    for (int i = 0; i < data.cdatas.Length; i++)
                    {
                        data.cdatas[i] = (byte)Common.Utils.GetRandom<int>(0, 255);
                    }
                }
                dataWords = data.cdatas;

                ///取得値取扱用
                ret = BitConverter.GetBytes(data.type);
                AddDetailLog(string.Format("GetDiagnossByteData data No={0} axisNo={1} data.type1={2} data.type2={3} data.datano={4} data.cdatas={5}",
                    dataNo, axisNo, ret[0], ret[1], data.datano, data.cdatas.JoinStr(",")));
                return true;
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                return false;
            }

        }

        /// <summary>
        /// 各軸のサーボアンプの放熱板温度
        /// </summary>
        /// <returns></returns>
        public bool GetServoTemp(Dictionary<McAxisType, int> validIndex, out Dictionary<McAxisType, int> values)
        {
            // Every key of validIndex starts at 0 and is overwritten with the byte at that key's
            // index of diagnosis 308. Example: validIndex {X:0, Z:2} and bytes [45, 50, 38] give
            // X=45, Z=38. On failure the zeros remain.
            values = new Dictionary<McAxisType, int>();
            values.Initialize(validIndex.Keys, _ => 0);

            var ret = GetDiagnossByteData(308, -1, out var result);
            if (ret)
            {
                // The loop runs over a copied key list while the dictionary's values are
                // rewritten.
                foreach (var key in values.Keys.ToList())
                {
                    values[key] = result.ValueOrDefault(validIndex[key]);
                }
            }
            // The log is written whether the read succeeded or not, so a failure shows up as zeros
            // with an empty base value.
            AddLog("DiagnossData GetServoTemp Data=[" + values.Select(x => $"K={x.Key},V={x.Value}").JoinStr(",") + "] baseValue=" + result.JoinStr(","));

            return ret;
        }

        /// <summary>
        /// 各軸のパルスコーダの温度
        /// </summary>
        /// <returns></returns>
        public bool GetPulseTemp(Dictionary<McAxisType, int> validIndex, out Dictionary<McAxisType, int> values)
        {
            values = new Dictionary<McAxisType, int>();
            values.Initialize(validIndex.Keys, _ => 0);

            // Diagnosis 309 is read for all axes and mapped to the keys in the same way as the
            // servo temperatures.
            var ret = GetDiagnossByteData(309, -1, out var result);
            if (ret)
            {
                foreach (var key in values.Keys.ToList())
                {
                    values[key] = result.ValueOrDefault(validIndex[key]);
                }
            }
            AddLog("DiagnossData GetPulseTemp Data=[" + values.Select(x => $"K={x.Key},V={x.Value}").JoinStr(",") + "] baseValue=" + result.JoinStr(","));

            return ret;
        }

        /// <summary>
        /// Reads one diagnosis byte and expands it into eight bools, least significant bit first.
        /// Example: byte 0x05 gives true, false, true, false, false, false, false, false. If the
        /// read fails, the list stays empty.
        /// </summary>
        private bool GetDiagnosisParam(int paramNo, int axisNo, out List<bool> param) {
            param = new List<bool>();
            bool ret = GetDiagnossByteData(paramNo.ToShort(), axisNo.ToShort(), out byte[] result);
            if (ret) {
                BitArray tmp = new BitArray(new byte[] { result.ValueOrDefault(0) });
                param = tmp.ToList();
            }
            AddLog($"GetDiagnosisParam paramNo={paramNo} axisNo={axisNo} param={param.Select(x => x.To01()).JoinStr("")}");
            return ret;
        }

        /// <summary>
        /// 主軸電動機の温度データ
        /// </summary>
        /// <returns></returns>
        public bool GetMainMotorTemp(out int value)
        {
            // Diagnosis 309 is read for axis 1 only, and just its first byte is used. The value
            // stays 0 on failure.
            value = 0;
            bool ret = GetDiagnossByteData(309, 1, out var result);
            if (ret)
            {
                value = result.ValueOrDefault(0);
            }
            AddLog($"DiagnossData GetMainMotorTemp Value={value}");
            return ret;
        }

        public bool GetInsulationDeg(int axisNo, out double value)
        {
            // Diagnosis 1701 for the given axis, returned as the scaled decimal that
            // GetDiagnossDblData computes.
            bool ret = GetDiagnossDblData(1701, axisNo.ToShort(), out var result);
            value = result;

            AddLog($"DiagnossData GetInsulationDeg axisNo={axisNo} Value={value}");
            return ret;
        }
        public bool GetMainAxisInsulationDeg(out double value)
        {
            // Diagnosis 1703 is always read for axis 1.
            bool ret = GetDiagnossDblData(1703, 1.ToShort(), out var result);
            value = result;

            AddLog($"DiagnossData GetMainAxisInsulationDeg Value={value}");
            return ret;
        }

        public DiagnosisData GetDiagnosisData() {
            // No controller call is made here; the method returns whatever DiagnosisDataSeq
            // currently holds.
            return DiagnosisDataSeq.Data;
        }

        /// <summary>
        /// Reads a 12-byte real-type diagnosis and converts it as dgn_val / 10^dec_val. Example:
        /// dgn_val 12345 with dec_val 3 gives 12.345. Debug mode uses a random dgn_val between 100
        /// and 99999 with 3 decimals.
        /// </summary>
        bool GetDiagnossDblData(short dataNo, short axisNo, out double data)
        {
            data = 0;
            try
            {
                var byteLength = 12;
                if (IsConnect == false)
                {
                    // When disconnected, the method reports success with data left at 0.
                    return true;
                }
                var dataObj = new Focas1.ODBDGN_2();
                ///実機 or デバック
                if (CanUseDll == true)
                {
                    if (Retry(() => Focas1.cnc_diagnoss(Hndl, dataNo, axisNo, (short)byteLength, dataObj), "GetDiagnossDblData") == false)
                    {
                        return false;
                    }
                }
                else
                {
                    dataObj.rdata = new Focas1.REALDGN();
                    dataObj.rdata.dgn_val = Common.Utils.GetRandom<int>(100, 99999);
                    dataObj.rdata.dec_val = 3;
                }

                data = dataObj.rdata.dgn_val / Math.Pow(10,dataObj.rdata.dec_val);

                ///取得値取扱用
                AddDetailLog(string.Format("GetDiagnossDblData data No={0} axisNo={1} data.dgn_val={2} data.dec_val={3}",
                    dataNo, axisNo, dataObj.rdata.dgn_val, dataObj.rdata.dec_val)
                    + string.Format(" data.datano={0} data.type={1}", dataObj.datano, dataObj.type)
                    );

                return true;
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                return false;
            }
        }

        /// <summary>
        /// Reads infoCount diagnosis info entries starting at dataNoS. The entries are only written
        /// to the detail log; the caller gets just the success flag.
        /// </summary>
        public bool GetDiagnossInfo(short dataNoS, ushort infoCount)
        {
            try
            {
                if (IsConnect == false)
                {
                    return true;
                }
                var data = new Focas1.ODBDIAGIF();

                ///実機 or デバック
                if (CanUseDll == true)
                {
                    if (Retry(() => Focas1.cnc_rddiaginfo(Hndl, dataNoS, infoCount, data), "GetDiagnossInfo") == false)
                    {
                        return false;
                    }
                }
                else
                {
                    // In debug mode, InfoList must hold at least infoCount entries. Otherwise the
                    // indexing throws, the catch reports it and the method returns false.
                    data.info_no = infoCount;
                    for (int i = 0; i < infoCount; i++)
                    {
                        data.info.InfoList[i].diag_no = Common.Utils.GetRandom<int>(0, 10).ToShort();
                        data.info.InfoList[i].diag_type = Common.Utils.GetRandom<int>(20, 30).ToShort();
                    }
                }

                ///取得値取扱用
                AddDetailLog(string.Format("GetDiagnossInfo info_no={0} info={1}",
                    data.info_no, data.info.InfoList.Select(x => $"[no={x.diag_no} type={x.diag_type}]").JoinStr(",")
                    ));
                return true;
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                return false;
            }
        }

        /// <summary>
        /// レーザ発信器パワーの取得
        /// </summary>
        public bool GetLaserPower(out double value)
        {
            // The value returned is pwr_act. The other laser fields are only logged.
            value = 0;
            try
            {
                if (IsConnect == false)
                {
                    return true;
                }
                var data = new Focas1.ODBLOPDT();

                ///実機 or デバック
                if (CanUseDll == true)
                {
                    if (Retry(() => Focas1.cnc_rdlpwrdat(Hndl, data), "GetLaserPower") == false)
                    {
                        return false;
                    }
                }
                else
                {
                    data.pwr_act = Common.Utils.GetRandom<short>(10, 1000, 1);
                }
                value = data.pwr_act;

                ///取得値取扱用
                AddDetailLog(Common.Data.Current.MethodName + " " + new { data.slct, data.pwr_mon, data.pwr_ofs, data.pwr_act, data.feed_act }.GetDump());
                return true;
            }
            catch (Exception e)
            {
                Program.SetErr(e);
                return false;
            }
        }

        #endregion

        public Dictionary<McAxisType, int> GetValidAxisIndexes()
        {
            // Keeps only the AxisIndexes entries whose key is marked true in AxisEnableds. A key
            // that is missing from AxisEnableds counts as disabled. Example: AxisIndexes {X:0,
            // Y:1, Z:2} with only X and Z enabled gives {X:0, Z:2}.
            var validTypes = AxisEnableds.Where(x => x.Value).Select(x => x.Key).ToList();
            return AxisIndexes.Where(x=> validTypes.Contains(x.Key)).ToDictionary(x => x.Key, x => x.Value);
        }

        internal byte[] GetDebugData(int prgNoStart, int prgNoEnd, short dataTypeNo)
        {
            // Maps the upload data type number to a BackupDataType. Program data comes from
            // DebugPrg, six other types get generated text, and any other type throws.
            var type = BackupDataTypeMixin.FromUpstartDataType(dataTypeNo);
            switch (type)
            {
                case BackupDataType.Prg:
                    return DebugPrg.Get(prgNoStart, prgNoEnd);
                case BackupDataType.Param:
                case BackupDataType.Pmc:
                case BackupDataType.Offset1:
                case BackupDataType.Pitch:
                case BackupDataType.Macro1:
                case BackupDataType.Macro2:
                    return GetUpstartDebugData(type);
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        byte[] GetUpstartDebugData(BackupDataType type)
        {
            // Builds fixed macro text between two "%" lines, joined with "\n" and encoded as
            // Shift-JIS. Because the text ends in "%", UpStart3's end check stops after one chunk.
            var sb = new List<string>();
            sb.Add("%");
            sb.Add(StringMixIn.FormatStr("type {0}", type.ExcelSheetName()));
            sb.Add("#500=25600*65536/16777216");
            sb.Add("#501=25600*65536/33554432");
            sb.Add("#502=30720*65536/67108864");
            sb.Add("#503=32000*65536/4194304 ");
            sb.Add("#504=#0");
            sb.Add("%");
            var str = sb.JoinStr("\n");
            return SJis.Encoding.GetBytes(str);
        }

        /// <summary>
        /// Uploads the data of the given type and program range, line by line. A busy control sets
        /// isBusy and returns true with no values. A rejected request sets isReject and returns
        /// false. When disconnected, the method returns true with empty values.
        /// </summary>
        bool UpStart3(out string[] values, short dataType, int prgNoStart, int prgNoEnd, out bool isBusy, out bool isReject, int bufSize)
        {
            short ret;

            var byteArray = new byte[bufSize];
            values = new string[0];
            isBusy = false;
            isReject = false;
            if (IsConnect == false)
            {
                return true;
            }

            Program.AddLog("cnc_upstart3", false);
            // The raw return code comes back through ret, so busy and reject can be told apart
            // even when Retry reports failure.
            var result = Retry(() => Focas1.cnc_upstart3(Hndl, dataType, prgNoStart, prgNoEnd), out ret, "UpStart3", 5, false);
            if (ret == (short)Focas1.focas_ret.EW_BUSY)
            {
                isBusy = true;
                return true;
            }
            if (ret == (short)Focas1.focas_ret.EW_REJECT)
            {
                isReject = true;
                return false;
            }
            if (result == false)
            {
                return false;
            }

            try
            {
                var sb = new StringBuilder();
                Stopwatch sw = Stopwatch.StartNew();
                do
                {
                    // The length is reset on every pass, so a short chunk from the previous call
                    // does not shrink the next request.
                    int length = bufSize;           //+!+ 02.0 b.lengthがreturn で書き換わってしまう為の対策
                    Program.AddLog("cnc_upload3", false);
                    if (CanUseDll == true)
                    {
                        // The lambda always hands EW_OK to Retry. The real upload3 code is kept in
                        // ret and judged by the checks below, not by Retry.
                        if (Retry(() =>
                        {
                            ret = Focas1.cnc_upload3(Hndl, ref length, byteArray);
                            return (short)Focas1.focas_ret.EW_OK;
                        },
                         "UpStart3") == false)
                        {
                            // If Retry still fails, an exception is raised here, and the finally
                            // block below still ends the upload.
                            Program.ThrowException();
                        }
                    }
                    else
                    {
                        // Debug mode returns the whole debug text in one chunk and reports EW_OK.
                        byteArray = GetDebugData(prgNoStart, prgNoEnd, dataType);
                        length = byteArray.Length;
                        ret = (short)Focas1.focas_ret.EW_OK;
                    }
                    if (ret == 10)//+!+Manが返す
                    {
                        // On code 10 nothing is appended; the loop waits 50 ms and calls upload3
                        // again.
                        Thread.Sleep(50);
                    }
                    else if (ret == (short)Focas1.focas_ret.EW_DATA) // プログラムがない場合もある
                    {
                        // EW_DATA ends the upload with success and leaves values empty; the
                        // finally block still calls upend3.
                        return true;
                    }
                    else
                    {
                        // Only the first length bytes are decoded as Shift-JIS, and trailing null
                        // characters are removed.
                        string sTmp = SJis.Encoding.GetString(byteArray, 0, length).DeleteNullBack();
                        sb.Append(sTmp);
                        AddLog(StringMixIn.FormatStr("cnc_upload3 partValue={0}", sTmp));

                        // A chunk whose last received byte is "%" ends the upload.
                        if (byteArray[length - 1] == '%')
                        {
                            break;
                        }

                        // Only program uploads (type 0) have a time limit. After GetPrgTimeoutMin,
                        // the TimeoutPrgs text is appended and the loop stops with what it has.
                        if (dataType == 0 && sw.Elapsed > GetPrgTimeoutMin)
                        {
                            Program.AddLog("cnc_upload3 Timeout", false);
                            sb.Append(TimeoutPrgs);
                            break;
                        }
                    }
                } while (ret == 0 || ret == 10);//+!+Man
                // The text is split on "\n", so each element is one uploaded line.
                values = sb.ToString().Split('\n');
            }
            finally
            {
                AddLog("cnc_upend3");
                // Running upend3 in finally closes the upload session after a normal end, after
                // the EW_DATA return and after an exception.
                Retry(() => Focas1.cnc_upend3(Hndl), "UpStart3");
            }
            return true;
        }

        /// <summary>
        /// 工具グループ番号の取得
        /// <para>・工具寿命管理基本情報取得</para>
        /// </summary>
        public void ReadGrpId(short toolNo, out int grp)
        {
            // grp stays -1 when the read fails. Debug mode reports the tool number itself as the
            // group.
            grp = -1;
            var odb = new Focas1.ODBTLIFE1();
            ///実機 or デバック
            if (CanUseDll == true)
            {
                if (Retry(() => Focas1.cnc_rdgrpid(Hndl, toolNo, odb), "ReadGrpId") == false)
                {
                    return;
                }
            }
            else
            {
                odb.data = toolNo;
            }
            grp = odb.data;

            AddLog($"cnc_rdgrpid" +
                $" toolNo={toolNo}" +
                $" odb.type={odb.type}" +
                $" odb.data={odb.data}" +
                "");
        }

        /// <summary>
        /// Sets Info.IsRdopEnabled and Info.RdopTimeStampInterval. When the config flag is off or
        /// the control is a 15 series, the method returns early and leaves both unchanged. Errors
        /// are reported, not thrown.
        /// </summary>
        void GetRdopParams()
        {
            try
            {
                var needsDebug = false;
                if (Config.ReadOpePanelHistoryEnabled == false)
                {
                    return;
                }
                if (Info.CncType.Is15)
                {
                    return;
                }

                if (Debug == false)
                {
                    // On 16, 18 and 21 controls, and on 0 controls that are not lat-D, bit 5 of
                    // parameter 3112 decides. A cleared bit enables the feature.
                    if (Info.CncType.EqualsAny(CncType.S16, CncType.S18, CncType.S21) 
                        || (Info.CncType.Equals(CncType.S0) && Info.Addinfo.IsModelLatD == false))
                    {
                        if (ReadCncBitParameter(3112, 5, 0, out var value) == false)
                        {
                            Program.ThrowException();
                        }
                        needsDebug = !value;
                    }
                    else if (Info.CncType.Is3x || (Info.CncType.Equals(CncType.S0) && Info.Addinfo.IsModelLatD))
                    {
                        // On 3x controls and on lat-D 0 controls, bit 6 of parameter 3196 decides
                        // in the same inverted way.
                        if (ReadCncBitParameter(3196, 6, 0, out var value) == false)
                        {
                            Program.ThrowException();
                        }
                        needsDebug = !value;
                    }
                }
                else
                {
                    // Debug mode always enables the feature and picks the debug history context
                    // that matches the series.
                    needsDebug = true;

                    if (Info.CncType.Is3x)
                    {
                        HistoryDebug = new History4DebugContext();
                    }
                    else
                    {
                        HistoryDebug = new HistoryDebugContext();
                    }
                }

                TimeSpan interval;
                if (needsDebug && Debug == false)
                {
                    if (ReadCnc1WordParameter(3122, 0, out var value) == false)
                    {
                        Program.ThrowException();
                    }
                    // Parameter 3122 gives the interval in minutes, and 0 falls back to 10
                    // minutes. Example: 3 gives 3 minutes. Debug mode and the disabled case use 5
                    // minutes.
                    interval = value == 0 ? 10.Minute() : value.Minute();
                }
                else
                {
                    interval = 5.Minute();
                }
                Info.IsRdopEnabled = needsDebug;
                Info.RdopTimeStampInterval = interval;
                Program.AddLog(this.Method(), $"IsRdopEnabled={Info.IsRdopEnabled} Interval={Info.RdopTimeStampInterval}");

            }
            catch (System.Exception e)
            {
                Program.SetErr(e);
            }
        }
    }
}
