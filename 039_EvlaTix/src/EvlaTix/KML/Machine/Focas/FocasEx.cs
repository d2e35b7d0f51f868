/*
 * Reads live state from a CNC controller through FOCAS calls: the current M, T, S, F, P, D and H
 * codes, the G codes in effect, program numbers and their change times, operator and PMC alarm
 * messages, the optional-stop signal, and program text. Each public method clears its out values,
 * returns true with those values while disconnected, and returns false when a `Retry`-wrapped call
 * fails. When the DLL is not in use or `Debug` is set, simulated values replace or overwrite what
 * the controller returned. Several methods also store what they read in shared properties such as
 * `ModalD`, `CurrentPgNo` and `MainFullPath`.
 */
using EvlaTix.KML.Configs;
using EvlaTix.KMLL;
using EvlaTix.KMLib;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KML.Machine.Focas.MAPPSVS;
using EvlaTix.NcLib;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;

namespace EvlaTix.KML.Machine.Focas
{
    public partial class FocasEx : IFocasEx
    {
        /// <summary>
        /// Reads a single M command and whether it belongs to the block now running. The value is
        /// scaled by its decimal count and truncated. With cmd_val 305 and dec_val 1, 305 × 10^-1 =
        /// 30.5, which becomes 30.
        /// </summary>
        public bool GetMCode2(out int mCode, out bool isNowBlock)
        {
            mCode = -1;
            isNowBlock = false;
            var cmdNum = (short)1;
            if (IsConnect.Not())
            {
                return true;
            }
            var fo = new Focas1.ODBCMD();
            if (Retry(() => Focas1.cnc_rdcommand(Hndl, 12, 1, ref cmdNum, fo), nameof(GetMCode2)).Not())
            {
                return false;
            }
            mCode = (int)(fo.cmd0.cmd_val * Math.Pow(10, -fo.cmd0.dec_val));
            // The now-block flag is bit 0x80 of the byte at index 1 of the flag's `BitConverter`
            // bytes.
            var bytes = BitConverter.GetBytes(fo.cmd0.flag);
            isNowBlock = bytes[1].AnyBitOn((byte)0x80);
            // After a successful read, `Debug` replaces both results with fixed values.
            if (Debug)
            {
                mCode = 20;
                isNowBlock = true;
            }
            AddDetailLog(string.Format("cnc_modal M={0} isNowBlock={1}", mCode, isNowBlock));
            return true;
        }

        /// <summary>
        /// Reads every modal auxiliary code in one `cnc_modal` call. M, T, P, F and S go back to
        /// the caller. D and H are kept in `ModalD` and `ModalH`. The extra M codes in data26 and
        /// data27 are only logged.
        /// </summary>
        public bool GetModal(out int tCode, out int mCode, out bool mIsNow, out double sCode, out double fCode,
            out int pCode)
        {
            tCode = 0;
            mCode = 0;
            sCode = 0.0;
            fCode = 0.0;
            mIsNow = false;
            pCode = 0;
            if (IsConnect.Not())
            {
                return true;
            }
            var fo = new Focas1.ODBMDL_4();
            if (Retry(() => Focas1.cnc_modal(Hndl, -2, 0, fo), nameof(GetModal)).Not())
            {
                return false;
            }
            // The debug values are written after the real read, so the read must still succeed
            // first. Each flag is 0x80 or 0 depending on whether a random number is even.
            if (Debug)
            {
                fo.raux1.data26.aux_data = Utils.GetRandom(0, 999);
                fo.raux1.data26.flag1 = Utils.GetRandom(0, 50)%2 == 0 ? (byte)0x80 : (byte)0x0;
                fo.raux1.data27.aux_data = Utils.GetRandom(0, 999);
                fo.raux1.data27.flag1 = Utils.GetRandom(0, 50)%2 == 0 ? (byte)0x80 : (byte)0x0;
                fo.raux1.data2.aux_data = Utils.GetRandom(0, 999);
                fo.raux1.data5.aux_data = Utils.GetRandom(0, 999);
            }
            mCode = fo.raux1.data7.aux_data;
            mIsNow = fo.raux1.data7.flag1.AnyBitOn((byte)0x80);
            var mCode2 = fo.raux1.data26.aux_data;
            var mCode2IsNow = fo.raux1.data26.flag1.AnyBitOn((byte)0x80);
            var mCode3 = fo.raux1.data27.aux_data;
            var mCode3IsNow = fo.raux1.data27.flag1.AnyBitOn((byte)0x80);
            tCode = fo.raux1.data9.aux_data;
            pCode = fo.raux1.data11.aux_data;
            // F and S are raw integers whose scaling comes from the two flag bytes.
            // `ConvertModalValue` turns them into doubles.
            fCode = ConvertModalValue(fo.raux1.data4.aux_data, fo.raux1.data4.flag1, fo.raux1.data4.flag2);
            sCode = ConvertModalValue(fo.raux1.data8.aux_data, fo.raux1.data8.flag1, fo.raux1.data8.flag2);
            ModalD = fo.raux1.data2.aux_data;
            ModalH = fo.raux1.data5.aux_data;
            AddDetailLog(string.Format("cnc_modal T={0} M={1} isNowBlock={2} F={3} FFLAG={4} ", tCode, mCode, mIsNow,
                fCode, fo.raux1.data4.flag1) +
                         string.Format("S={0} SFLAG={1} P={2} Mcode2={3} Mcode2isNow={4}", sCode,
                             fo.raux1.data8.flag1, pCode, mCode2, mCode2IsNow) +
                         string.Format(" MCode3={0} Mcode2isNow={1} D={2} H={3}", mCode3, mCode3IsNow, ModalD, ModalH));
            return true;
        }

        /// <summary>
        ///     指定したデータを取得します
        /// </summary>
        public bool GetNcData(out string[] data, short dataType, out bool isBusy, out bool isReject, int pgStart = 0,
            int pgEnd = 0)
        {
            // `UpStart3` overwrites `data`, so the caller sees the empty array only if that call
            // fails to set it. The 2560 passed in is the buffer length given to the upload.
            data = new string[0];
            const int length = 2560;
            if (UpStart3(out data, dataType, pgStart, pgEnd, out isBusy, out isReject, length).Not())
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// When `NowGCodes2Support` is set, the whole job goes to `GetNowGCodes2`. Otherwise the
        /// modal and one-shot groups are read separately. If either read fails, the method returns
        /// false and `DisableMainAxisOverride` and `ModalGCode` keep their previous values.
        /// </summary>
        public bool GetNowGCodes(out List<double> gCodes)
        {
            if (NowGCodes2Support) return GetNowGCodes2(out gCodes);
            gCodes = new List<double>();
            List<double> modalGCodes;
            bool isIpChangeMode;
            if (GetNowGCodes(out modalGCodes, out isIpChangeMode, false).Not())
            {
                return false;
            }
            List<double> oneShotGCodes;
            bool isInCornerChange;
            if (GetNowGCodes(out oneShotGCodes, out isInCornerChange, true).Not())
            {
                return false;
            }
            // `Distinct` keeps first occurrences, so modal codes come first in the list, followed
            // by one-shot codes not already present.
            gCodes = modalGCodes.Concat(oneShotGCodes).Distinct().ToList();
            // Main-axis override is disabled if either read reported its special mode.
            DisableMainAxisOverride = isIpChangeMode | isInCornerChange;
            ModalGCode = modalGCodes.ToList();
            return true;
        }

        /// <summary>
        /// Gets the main and current program numbers. The 8-digit setting chooses the structure and
        /// call used. Numbers of zero or less come back as -1. On 30i/0i-type controls, the numbers
        /// may then be corrected from the file paths.
        /// </summary>
        public bool GetNowPrgNo(out int mainPrgNo, out int prgNo)
        {
            mainPrgNo = -1;
            prgNo = -1;
            if (IsConnect.Not())
            {
                return true;
            }
            if (CanUseDll)
            {
                if (Config.PrgNoIs8Digit.Not())
                {
                    var data = new Focas1.ODBPRO();
                    if (Retry(() => Focas1.cnc_rdprgnum(Hndl, data), nameof(GetNowPrgNo)).Not())
                    {
                        return false;
                    }
                    mainPrgNo = data.mdata;
                    prgNo = data.data;
                }
                else
                {
                    var data = new Focas1.ODBPRO_8();
                    if (Retry(() => Focas1.cnc_rdprgnumo8(Hndl, data), nameof(GetNowPrgNo)).Not())
                    {
                        return false;
                    }
                    mainPrgNo = data.mdata;
                    prgNo = data.data;
                }
            }
            else
            {
                mainPrgNo = DebugMainPrgName;
                prgNo = DebugPrgName;
            }
            if (mainPrgNo <= 0)
            {
                mainPrgNo = -1;
            }
            if (prgNo <= 0)
            {
                prgNo = -1;
            }
            AddDetailLog(string.Format("cnc_rdprgnum  noIs8={0} mainPrgNo={1} prgNo={2}", Config.PrgNoIs8Digit, mainPrgNo,
                prgNo));
            // These are stored before the path lookup because `FixPrgNo` works on
            // `CurrentPgNo`/`CurrentMainPgNo`. The values returned below are read back from these
            // properties afterwards.
            CurrentPgNo = prgNo;
            CurrentMainPgNo = mainPrgNo;
            // Controls other than these two types return here without any path resolution.
            if ((Info.CncType.Is3x || Info.CncType.Is0i) == false)
            {
                return true;
            }
            //--メインパスを取得（これはオプション設定で変化する可能性があるため値を再取得する）
            string mainPath;
            GetMainFullPath(out mainPath);
            if (CurrentPgNo != -1)
            {
                //--正しくメイン番号が取得できなかった時は更新しない
                MainFullPath = mainPath;
            }
            string tmpFullPath;
            //--副番号からパスを取得できたかを代入する
            var isGetPgFullPath = GetPgFullPath(out tmpFullPath);
            FixPrgNo(mainPath, tmpFullPath);
            prgNo = CurrentPgNo;
            mainPrgNo = CurrentMainPgNo;
            // The path is cached only when the number parsed from it matches the corrected current
            // number. For example, if `CurrentPgNo` is 1234 and `PathToNo` gives 1234, then
            // `PgNoPathPair[1234]` is set. A result of -1 from either side skips the cache.
            if (isGetPgFullPath)
            {
                var tmpPrgNo = PathToNo(tmpFullPath);
                if (tmpPrgNo.Equals(-1).Not() && CurrentPgNo != -1)
                {
                    if (CurrentPgNo.Equals(tmpPrgNo))
                    {
                        PgNoPathPair[CurrentPgNo] = tmpFullPath;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Collects operator messages. Only entries with a non-negative data number are kept, and
        /// of those only ones passing `IsValidOpeMsg` are returned. All kept entries are logged.
        /// </summary>
        public bool GetOpeAlmMsg(out List<string> msgs)
        {
            msgs = new List<string>();
            if (IsConnect.Not())
            {
                return true;
            }
            // `readCount` goes in as the number of slots to read, and the call replaces it with
            // the count actually read. The loop below uses that returned count.
            short readCount = 0x11;
            var ret = new Focas1.OPMSG3();
            List<Focas1.OPMSG3_data> infoList;
            if (CanUseDll)
            {
                if (Retry(() => Focas1.cnc_rdopmsg3(Hndl, -1, ref readCount, ret), "cnc_rdopmsg3").Not())
                {
                    return false;
                }
            }
            else
            {
                // The debug path builds one entry from the configured debug number. An even number
                // such as 4 gives datano 4, type 3 and a test message. An odd number gives datano
                // -1, so the loop drops it.
                readCount = 1;
                var firstOpe = ret.Msg3List[0];
                var almNo = Program.Logger.GetNcPathDebug(DataTargetPathNo).OpeMsgNo.ToShort();
                var hasErr = almNo % 2 == 0;
                firstOpe.datano = hasErr ? almNo : (short)-1;
                firstOpe.type = (almNo - 1).ToShort();
                firstOpe.data = hasErr ? ("||OpeAlmMsg" + almNo + " test||").RemoveWPipe() : "";
            }
            infoList = ret.Msg3List;
            //--5.0以降で有効なデータは、DataNoが番号、Typeが表示ページとなっている(データ無しのときはDataNoが-1になっている)
            var opeMsgInfos = new List<FanucOpeMsgInfo>();
            for (var i = 0; i < readCount; i++)
            {
                var info = infoList[i];
                if (info.datano >= 0)
                {
                    var work = new FanucOpeMsgInfo();
                    work.DataNo = info.datano;
                    work.Type = info.type;
                    work.CharLength = info.char_num;
                    work.Msg = info.data;
                    opeMsgInfos.Add(work);
                    if (work.IsValidOpeMsg())
                    {
                        msgs.Add(work.ToAlmMsg());
                    }
                }
            }
            AddDetailLog(string.Format("cnc_rdopmsg3 readCount={0} Data={1}", readCount,
                opeMsgInfos.Select(x => x.ToStr()).ToList().JoinStr(",")));
            return true;
        }

        public bool GetVpsFileListForDebug()
        {
            MappsV.GetVpsFileListForDebug();
            return true;
        }

        /// <summary>
        /// Reads the operator panel signals and reports `blck_del` as the optional-stop state. Any
        /// non-zero value counts as on.
        /// </summary>
        public bool GetOptionalStop(out bool isOptionalStop)
        {
            isOptionalStop = false;
            if (IsConnect.Not())
            {
                return true;
            }
            var data = new Focas1.IODBSGNL();
            // `slctData` is passed to `cnc_rdopnlsgnl` as the selection value.
            short slctData = 0x10000000.ToShort();
            if (CanUseDll)
            {
                if (Retry(() => Focas1.cnc_rdopnlsgnl(Hndl, slctData, data), nameof(GetOptionalStop)).Not())
                {
                    return false;
                }
            }
            else
            {
                data.type = Utils.GetRandom(short.MinValue, short.MaxValue);
                data.blck_del = (short) (Utils.GetRandom(1, 100)%2 == 0 ? 1 : 0);
            }
            isOptionalStop = data.blck_del != 0;
            AddDetailLog(string.Format("cnc_rdopnlsgnl type={0} blck_del={1}", data.type, data.blck_del));
            return true;
        }

        public bool GetPgNoList(out List<int> regNos)
        {
            regNos = new List<int>();
            if (IsConnect.Not())
            {
                return true;
            }
            var startPrg = 0;
            // 9999 is the most entries requested and the size of the buffer. On return, `prgCount`
            // holds how many entries were filled, and only that many are copied.
            var prgCount = (short) 9999;
            var pgDir = new Focas1.PRGDIR3_data_inf[prgCount];
            if (CanUseDll)
            {
                if (
                    Retry(() => Focas1.cnc_rdprogdir3_inf(Hndl, 0, ref startPrg,
                        ref prgCount, pgDir), nameof(GetPgNoList)).Not())
                {
                    return false;
                }
            }
            else
            {
                // The debug path fills 10 consecutive numbers starting at a random value.
                prgCount = 10;
                //--仮データ
                var testRegNos = Enumerable.Range(Utils.GetRandom(0, 9999), prgCount).ToList();
                for (var i = 0; i < testRegNos.Count; i++)
                {
                    pgDir[i].number = testRegNos[i];
                }
            }
            for (var i = 0; i < prgCount; i++)
            {
                regNos.Add(pgDir[i].number);
            }
            AddLog(string.Format("getPgNos cnc_rdprogdir3 prgCount={1} Values={0}", regNos.JoinStr(","), prgCount));
            return true;
        }

        /// <summary>
        /// Reads PMC alarm messages page by page. It starts at 1 and advances `startNum` while it
        /// stays within `PmcTotalErrNum`. On a failed read, `Program.ThrowException` is called
        /// instead of returning false.
        /// </summary>
        public bool GetPmcAlmMsg(out List<string> msgs)
        {
            msgs = new List<string>();
            short startNum = 1;
            var readNum = (short) 10;
            var exist = (short) -1;
            var msgList = new List<string>();
            var data = new Focas1.ODBPMCALM();
            if (IsConnect.Not())
            {
                return true;
            }
            if (CanUseDll)
            {
                while (startNum <= PmcTotalErrNum)
                {
                    // The lambda takes a copy of the start number for this page. `readNum` is
                    // in/out, so after the first page it holds the previous page's count and that
                    // becomes the next request size.
                    var readNumTmp = startNum;
                    if (Retry(() => Focas1.pmc_rdalmmsg(Hndl, readNumTmp, ref readNum, out exist, data),
                        nameof(GetPmcAlmMsg)).Not())
                    {
                        Program.ThrowException();
                    }
                    AddDetailLog(string.Format("pmc_rdalmmsg startNum={0} readNum={1} exist={2}", startNum, readNum,
                        exist));
                    // These two early returns happen before the formatting step below, so `msgs`
                    // is still the empty list made at the top and `PmcAlmIsAbnormality` is not
                    // resized.
                    if (readNum == 0)
                    {
                        return true;
                    }
                    if (exist == -1)
                    {
                        return true;
                    }
                    for (var i = 0; i < readNum; i++)
                    {
                        msgList.Add(data[i].almmsg.DeleteNullBack());
                    }
                    // When `exist` is 1, the loop goes on to the next page. For example, a start
                    // of 1 with 10 messages read makes the next start 11. Any other value ends the
                    // loop after this page.
                    if (exist != 1)
                    {
                        break;
                    }
                    startNum = Convert.ToInt16(startNum + readNum);
                }
            }
            else
            {
                // Debug alarm numbers 1 to 5 produce one to three fixed resource messages. Any
                // other number produces none.
                switch (Program.Logger.GetNcPathDebug(DataTargetPathNo).PmcAlarmNo)
                {
                    case 1:
                        msgList.Add(ResStr(15));
                        break;
                    case 2:
                        msgList.Add(ResStr(16));
                        break;
                    case 3:
                        msgList.Add(ResStr(17));
                        break;
                    case 4:
                        msgList.Add(ResStr(18));
                        msgList.Add(ResStr(19));
                        break;
                    case 5:
                        msgList.Add(ResStr(20));
                        msgList.Add(ResStr(21));
                        msgList.Add(ResStr(22));
                        break;
                }
            }
            //--カンマがあるとメッセージ通知の区切り文字と同じになりログ通知でずれることがあるため、カンマを置き換える
            msgs = new List<string>(msgList.Select(x => string.Format("[{0}] {1}", "PMC", x.Replace(",", ResStr(23)))));
            // The per-message flag list is resized to the message count with false.
            PmcAlmIsAbnormality.Resize(msgs.Count, false);
            // This clears only the returned list, after the resize, so the flag list keeps its
            // length.
            if (DebugCncAlmEmpty)
            {
                msgs = new List<string>();
            }
            return true;
        }

        /// <summary>
        /// Turns configured PMC addresses into alarm messages. Each entry holds an address, an
        /// alarm number and a text. A non-zero byte at that address adds "No. number text".
        /// Configuration and list checks come before the connection check. Any exception is logged
        /// and the method returns false.
        /// </summary>
        public bool GetPmcValueAlmMsg(out List<string> msgs)
        {
            msgs = new List<string>();
            try
            {
                var config = Program.Logger.Config.Mc.PmcValueAlarm;
                if (config.IsEnabled.Not()) return true;

                var alarmInfos = config.GetAlarmInfoList();
                if (alarmInfos.Any().Not()) return true;

                if (IsConnect.Not()) return true;

                // One contiguous range is read, bounded by the addresses of the first and last
                // entries. If the start is 100 and the end is 103, `addrNum` is 4 and `readLength`
                // is 8 + 4 = 12.
                var sAdr = alarmInfos.FirstOrDefault().Item1;
                var eAdr = alarmInfos.LastOrDefault().Item1;
                var addrNum = (ushort)(eAdr - sAdr + 1);
                var readLength = (ushort)(8 + addrNum);
                byte[] values;
                if (CanUseDll)
                {
                    var buf = new Focas1.IODBPMC0_256();
                    // Ranges wider than 256 addresses are refused before the call, and an error is
                    // recorded.
                    if (addrNum > 256)
                    {
                        Program.SetErr(string.Format("GetPmcValueAlmMsg addrNum={0} is over 256", addrNum));
                        return false;
                    }
                    if (Retry(() => Focas1.pmc_rdpmcrng(Hndl, config.DeviceValue, 0, sAdr, eAdr, readLength, buf), nameof(GetPmcValueAlmMsg)).Not())
                    {
                        return false;
                    }
                    values = buf.cdata.Take(addrNum).ToArray();
                }
                else
                {
                    // The debug path sets a byte to 1 for each entry whose alarm number matches
                    // the configured debug number.
                    values = new byte[addrNum];
                    var dbgAlmNo = Program.Logger.GetNcPathDebug(DataTargetPathNo).PmcValueAlarmNo;
                    var results = alarmInfos.Where(x => dbgAlmNo.Equals(x.Item2)).ToList();
                    foreach (var alarm in results)
                    {
                        values[alarm.Item1 - sAdr] = 1;
                    }
                }
                var str = string.Format("GetPmcValueAlmMsg: pmc_rdpmcrng dev={0} start={1} end={2}, num={3}, value={4}",
                                        config.DeviceValue, sAdr, eAdr, readLength, values.ToHexStr());
                AddDetailLog(str);
                foreach (var item in alarmInfos)
                {
                    // Each entry's byte is found by its offset from the start address.
                    if (values[item.Item1 - sAdr] != 0)
                    {
                        msgs.Add(string.Format("No. {0} {1}", item.Item2, item.Item3));
                    }
                }
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Gets the text of one program and retries the whole fetch on failure. The out parameters
        /// are written through local copies because C# lambdas cannot use out parameters.
        /// </summary>
        public bool GetPrg(out string[] prgs, int prgNo, out bool isBusy, bool retryEnabled, out bool timeout, out bool nonePrgDir)
        {
            prgs = new string[0];
            isBusy = false;

            string[] prgs2 = new string[0];
            bool isBusy2 = false;
            bool timeout2 = false;
            bool nonePrgDir2 = false;
            System.Func<bool> getPrgFunc = () =>
            {
                // The source is chosen in this order: MAPPS when configured, then the non-HSSB
                // uploads, then HSSB. On the MAPPS path, the busy, timeout and directory flags
                // stay false.
                if (Config.GetPgIsMapps)
                    return MappsV.GetPg(out prgs2, prgNo);

                if (FocasConnectionTypeMixin.IsHSSB(Config.ConnectionType).Not())
                {
                    //--指定したプログラムNoのプログラムが取得できる
                    if (Upstart4Enabled)
                    {
                        var (getPrg4Result, nonePrgDir4) = GetPrgStart4(out prgs2, prgNo, out isBusy2, out timeout2);
                        nonePrgDir2 = nonePrgDir4;
                        // A successful read, a timeout or a missing program directory from the
                        // newer upload all count as finished, so the older upload is not tried.
                        // Only a plain failure falls back to `GetPrgStart3`.
                        if (getPrg4Result || timeout2 || nonePrgDir4) return true;
                    }
                    return GetPrgStart3(out prgs2, prgNo, out isBusy2);
                }
                return GetPrgStartHSSB(out prgs2, prgNo, out isBusy2);
            };

            var ret = Skin.ExceptionResult(() =>
            {
                // `Skin.Retry` is given 5 or 0 depending on `retryEnabled`. Every attempt after
                // the first waits one second. A false result throws so that `Skin.Retry` sees a
                // failure, and `Skin.ExceptionResult` turns the final outcome into `ret`.
                Skin.Retry(retryEnabled ? 5 : 0,
                           (count) =>
                           {
                               if (count != 0)
                               {
                                   Thread.Sleep(1000);
                               }
                               if (getPrgFunc().Not())
                               {
                                   Program.ThrowException();
                               }
                           }
                          );
            });
            timeout = timeout2;
            prgs = prgs2;
            isBusy = isBusy2;
            nonePrgDir = nonePrgDir2;
            return ret;
        }

        /// <summary>
        /// Finds a program's change date by listing the files in the `PdfRdactptDirPath30i` folder.
        /// It then picks the entry named "O" followed by the number, matched case-insensitively, so
        /// 1234 looks for "O1234". It returns false when the folder is empty, the listing fails, no
        /// entry matches, or any exception occurs, such as a date field that `DateTime` rejects.
        /// </summary>
        private bool GetPrgDateFor30i(int prgNo, out DateTime date)
        {
            try
            {
                date = default(DateTime);
                var DirFileCount = GetDirFileCount().ToShort();
                if (DirFileCount <= 0) return false;
                var fileList = new List<(string, DateTime)>();
                string searchTargetPath = PdfRdactptDirPath30i;
                if (CanUseDll)
                {
                    var req_path = new Focas1.IDBPDFADIR();
                    req_path.path = searchTargetPath;
                    req_path.req_num = 0x0;
                    req_path.type = 0x0;
                    // The output buffer holds one `ODBPDFADIR` structure per expected file.
                    // `DirFileCount` is in/out and is replaced by the number of entries the call
                    // returned.
                    var output = new byte[Marshal.SizeOf(typeof(Focas1.ODBPDFADIR)).ToShort() * DirFileCount];
                    var ret = ChkRet(Focas1.cnc_rdpdf_alldir(Hndl, ref DirFileCount, req_path, output), "cnc_rdpdf_alldir", false);
                    if (ret.Not())
                    {
                        return false;
                    }
                    
                    for(var i = 0; i < DirFileCount; i++)
                    {
                        // Each entry is copied into its own block of unmanaged memory and then
                        // marshalled into the structure. The `finally` frees the block even if
                        // building the `DateTime` throws.
                        var ptr = Marshal.AllocHGlobal(Marshal.SizeOf(typeof(Focas1.ODBPDFADIR)));
                        try
                        {
                            Marshal.Copy(output, i * Marshal.SizeOf(typeof(Focas1.ODBPDFADIR)), ptr, Marshal.SizeOf(typeof(Focas1.ODBPDFADIR)));
                            var work = (Focas1.ODBPDFADIR)Marshal.PtrToStructure(ptr, typeof(Focas1.ODBPDFADIR));
                            string name = work.d_f;
                            DateTime time = new DateTime(work.year, work.mon, work.day, work.hour, work.min, work.sec);
                            fileList.Add((name, time));
                        }finally{
                            Marshal.FreeHGlobal(ptr);
                        }
                    }
                }
                else
                {
                    // The debug listing names files from the requested number upward and gives
                    // each a random day and minute within a fixed year.
                    var targetPgNo = prgNo;
                    for (int i = 0; i < DirFileCount; i++)
                    {
                        int testYear = 2025;
                        DateTime testMonday = DateTime.Now;
                        testMonday = new DateTime(testYear, testMonday.Month, 1);
                        testMonday = testMonday.AddDays(Utils.GetRandom<int>(0, 31)); // ランダムな日付を追加
                        var testTIme = testMonday.AddMinutes(Utils.GetRandom(0, (24 * 60))); // ランダムな時間を追加
                        fileList.Add(($"O{targetPgNo}", testTIme));
                        targetPgNo++;
                    }
                }
                Program.AddLog($"cnc_rdpdf_alldir Pg={prgNo} {fileList.Select(x => $"[Name={x.Item1} Date={x.Item2}]").JoinStr(",")}", false);
                var targetFileName = $"O{prgNo}";
                var target = fileList.FirstOrDefault(x => x.Item1.Equals(targetFileName, StringComparison.OrdinalIgnoreCase));
                // A default tuple means `FirstOrDefault` found no match.
                if (target.Equals(default((string Item1, DateTime Item2))))
                {
                    return false;
                }
                date = target.Item2;
                return true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                date = default(DateTime);
                return false;
            }
        }

        /// <summary>
        /// Returns the number of program files in the 30i target folder. The subfolder count is
        /// only logged. If the call fails, the result is 0, which `GetPrgDateFor30i` treats as
        /// nothing to search.
        /// </summary>
        private int GetDirFileCount()
        {
            string searchTargetPath = PdfRdactptDirPath30i;
            var dirCount = 0;
            var pgFileCount = 0;
            if (CanUseDll)
            {
                var subinfo = new Focas1.ODBPDFNFIL();
                // The path is encoded as Shift-JIS with a NUL terminator. If shorter than 212
                // bytes, it is zero-padded to exactly 212; a longer path is passed as it is.
                byte[] path_data = SJis.Encoding.GetBytes(searchTargetPath + "\0");
                if (path_data.Length < 212)
                {
                    byte[] data_0 = new byte[212];
                    Array.Copy(path_data, data_0, path_data.Length);
                    path_data = data_0;
                }
                var subinfoRet = ChkRet(Focas1.cnc_rdpdf_subdirn(Hndl, path_data, subinfo), "cnc_rdpdf_subdirn", false);
                if (subinfoRet)
                {
                    dirCount = subinfo.dir_num;
                    pgFileCount = subinfo.file_num;
                }
            }
            else
            {
                dirCount = Utils.GetRandom(1, 5);
                pgFileCount = Utils.GetRandom(1, 5);
            }
            AddLog($"cnc_rdpdf_subdirn Target={searchTargetPath} DirCount={dirCount} PgCount={pgFileCount}");
            return pgFileCount;
        }

        /// <summary>
        ///     指定したプログラム番号の更新時間を取得します
        /// </summary>
        public bool GetPrgDate(int prgNo, out DateTime date, out bool isBusy)
        {
            date = default(DateTime);
            isBusy = false;
            if (IsConnect.Not())
            {
                return true;
            }

            // On 3x controls with the path option on, the folder listing is tried first. If it
            // fails, the method falls back to the directory read below.
            if (Info.CncType.Is3x && Config.EnablePgDateFromPath_30i)
            {
                var getDateRet = GetPrgDateFor30i(prgNo, out date);
                AddLog($"GetPrgDateFor30i Result={getDateRet}");
                if (getDateRet)
                {
                    return true;
                }
            }

            short number;
            int topPrg = prgNo;
            var numPrg = (short)1;
            var dir = new Focas1.PRGDIR3();
            // Reads one directory entry starting at `prgNo`. A busy error code counts as success
            // with `isBusy` set, so the caller can retry later instead of treating it as a
            // failure.
            if (Retry(() => Focas1.cnc_rdprogdir3(Hndl, 2, ref topPrg, ref numPrg, dir), out number,
                "GetPrgDate", 5, false).Not())
            {
                if (number == Focas1.focas_ret.EW_BUSY.ToShort())
                {
                    isBusy = true;
                    return true;
                }
                return false;
            }
            // `Debug` can simulate a busy control, or else overwrite the date with fixed fields
            // and a random minute.
            if (Debug)
            {
                if (IsBusyForDebug)
                {
                    isBusy = true;
                    return true;
                }
                dir.dir1.mdate.year = 2014;
                dir.dir1.mdate.month = 3;
                dir.dir1.mdate.day = 4;
                dir.dir1.mdate.hour = 23;
                dir.dir1.mdate.minute = Utils.GetRandom<short>(0, 59);
            }
            // Raw fields that form no valid date, such as a month of 0, leave `date` as default
            // and log the error, but the method still returns true.
            try
            {
                var mDate = dir.dir1.mdate;
                date = new DateTime(mDate.year, mDate.month, mDate.day, mDate.hour, mDate.minute, 0);
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                date = default(DateTime);
            }

            var mDate0 = dir.dir1.mdate;
            // When this setting is on and the raw fields add up to zero, as they do when they are
            // all zero, the current time is used instead.
            if (Config.PrgDateZeroSkipDisabled)
            {
                if ((mDate0.year + mDate0.month + mDate0.day + mDate0.hour + mDate0.minute).Equals(0))
                {
                    date = DateTime.Now;
                    Program.AddLog("cnc_rdprogdir3 AllZero Cancel", false);
                }
            }

            var mDate2 = dir.dir1.mdate;
            AddLog($"cnc_rdprogdir3 prgNo={prgNo} date={date.ToYYMMDD_HHMMSSFFF(false)} rawData=[year={mDate2.year} month={mDate2.month} day={mDate2.day} hour={mDate2.hour} minute={mDate2.minute}]");
            return true;
        }
    }
}
