/*
 * Reads live state from a CNC controller through the Focas1 library: active G codes, the executing
 * program and block, the sequence number, the running program's path, uploaded program text,
 * spindle names, system information and a recursive file listing. Most methods follow one pattern.
 * They return early when IsConnect is false, call the library through Retry or ChkRet, put fixed
 * debug values in place of the call when CanUseDll is false, and log the result. Results go to out
 * parameters or to shared state such as Info, MaxAxis, ModalGCode, RdactptPrgName, DisableUpstart4
 * and RandamAxisValues. Program uploads follow a start, repeated upload, end sequence, and the end
 * call sits in a finally block.
 */
using static EvlaTix.KMLL.Program;
using EvlaTix.KMLL;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Threading;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Configs;
using EvlaTix.KMLib.Mc;
using EvlaTix.NcLib;
using Ralvero.Common.UI;

namespace EvlaTix.KML.Machine.Focas
{
    public partial class FocasEx : IFocasEx
    {
        #region ††† メソッド ††††††††††††††††††††††††††††††††††††††††††††††††††††††††††††††††††††

        /// <summary>
        /// 移動モードを取得する。
        /// </summary>
        /// <param name="gCodes"></param>
        /// <returns></returns>
        private bool GetNowGCodes2(out List<double> gCodes)
        {
            // Set first so the caller gets an empty list, not an unassigned one, when either read
            // below fails.
            gCodes = new();
            // The modal read comes first; if either read fails, the method returns false and
            // ModalGCode keeps its previous value.
            if (!GetNowGCodes2(out var gCodesModal, false)) return false;
            if (!GetNowGCodes2(out var gCodesOneShot, true)) return false;

            // Example: modal {1, 17} and one-shot {7} give {1, 17, 7}; Distinct keeps the first
            // occurrence, so modal codes come before one-shot ones.
            gCodes = (gCodesModal.Concat(gCodesOneShot)).Distinct().ToList();
            // Only the modal part is stored here, so one-shot codes never reach ModalGCode.
            ModalGCode = gCodesModal.ToList();
            return true;
        }
        
        /// <summary>
        /// 移動モードを取得する。
        /// </summary>
        /// <param name="gCodes"></param>
        /// <param name="isOneShot"></param>
        /// <returns></returns>
        private bool GetNowGCodes2(out List<double> gCodes, bool isOneShot)
        {
            gCodes = new List<double>();
            // When disconnected this reports success with an empty list, so callers cannot tell it
            // apart from "no codes active".
            if (!IsConnect) return true;

            // count goes in as the number of entries requested (37 modal, 4 one-shot), and the
            // library overwrites it with the number it read, which bounds the loop below.
            short count = (short)(isOneShot ? 4 : 37);

            Focas1.ODBGCD gcd = new Focas1.ODBGCD();
            // The type argument -2 asks for one-shot codes and -1 for modal codes, matching
            // isOneShot.
            if (!Retry(() => Focas1.cnc_rdgcode(Hndl, (short)(isOneShot ? -2 : -1), 1, ref count, gcd), nameof(GetNowGCodes2)))
            {
                return false;
            }
            // In Debug mode the library result is overwritten with two fixed entries, and count is
            // forced to 2 so the loop reads only those.
            if (Debug)
            {
                if (isOneShot)
                {
                    count = 2;
                    GetGCDData(0, gcd).group = 100;
                    GetGCDData(0, gcd).flag = 0x80;
                    GetGCDData(0, gcd).code = "G7\0";
                    GetGCDData(1, gcd).group = 101;
                    GetGCDData(1, gcd).flag = 0x80;
                    GetGCDData(1, gcd).code = "a\0";
                }
                else
                {
                    count = 2;
                    GetGCDData(0, gcd).group = 0;
                    GetGCDData(0, gcd).flag = 0x80;
                    GetGCDData(0, gcd).code = "G1\0";
                    GetGCDData(1, gcd).group = 1;
                    GetGCDData(1, gcd).flag = 0;
                    GetGCDData(1, gcd).code = "G17\0";
                }
            }

            var lisGCodes = new List<string>();
            for (int i = 0; i < count; i++)
            {
                // The debug codes end in \0, so the tail is trimmed before parsing.
                string lstr = GetGCDData(i, gcd).code.DeleteNullBack();
                lisGCodes.Add(lstr);
                // Example: "G17" becomes "17", then 17, and is kept; the debug one-shot "a" does
                // not parse, falls back to -1 and is dropped, so that read yields {7}.
                var g = lstr.Replace("G", "").ToDbl(-1);
                if (g >= 0) gCodes.Add(g);
            }
            // The raw strings are logged next to the parsed values, so entries dropped by the
            // parse are still visible in the log.
            AddDetailLog($"{nameof(GetNowGCodes2)} {nameof(isOneShot)}={isOneShot} {nameof(gCodes)}={gCodes.JoinStr(",")} gCodeStrs={lisGCodes.JoinStr(",")}");

            return true;
        }
        /// <summary>
        /// ﾌﾟﾛｸﾞﾗﾑ番号、ﾌﾞﾛｯｸ番号
        /// </summary>
        /// <param name="prgNo"></param>
        /// <param name="prgBlockNo"></param>
        /// <returns></returns>
        public bool GetNowPrgInfo(out int prgNo, out int prgBlockNo)
        {
            // -1 means "no program"; block 0 becomes 1 after the increment below.
            prgNo = -1;
            prgBlockNo = 0;
            short ret = 0;
            // Cleared on every call so a name from an earlier read does not survive when no
            // program number is obtained.
            RdactptPrgName = "";
            // The early return leaves prgNo -1 and prgBlockNo 0 without the +1 applied later.
            if (!IsConnect) return true; //接続出来ていないとNG
            if (CanUseDll)
            {
                ret = Focas1.cnc_rdactpt(Hndl, out prgNo, out prgBlockNo);

                // Reject, mode and busy results are treated as "no program running" rather than as
                // errors: values are reset and the method still returns true.
                if(ret.EqualsAny<short>(
                    Focas1.focas_ret.EW_REJECT.ToShort(),
                    Focas1.focas_ret.EW_MODE.ToShort(),
                    Focas1.focas_ret.EW_BUSY.ToShort()
                    ))
                {
                    prgNo = -1;
                    prgBlockNo = 0;
                }
                else if (!ChkRet(ret, nameof(Focas1.cnc_rdactpt), false))
                {
                    return false;
                }
            }
            else
            {
                // Without the DLL, the program number comes from DebugPrgName and the block is
                // fixed at 2, reported as 3.
                prgNo = this.DebugPrgName;
                prgBlockNo = 2;
            }
            
            // A program name is derived only when a number was actually read.
            if (prgNo != -1)
            {
                RdactptPrgName = McPrgFuncs.PrgNoToStr(prgNo);
            }

            // The reported block is one more than the library value: library block 2 is reported
            // as 3, and the reset case 0 becomes 1.
            prgBlockNo++;

            AddDetailLog(StringMixIn.FormatStr(
                $"cnc_rdactpt {nameof(prgNo)}={{0}} {nameof(prgBlockNo)}={{1}} {nameof(ret)}={{2}}", 
                prgNo, prgBlockNo, ret));
            return true;
        }
        /// <summary>
        /// ﾌﾟﾛｸﾞﾗﾑ番号、ﾌﾞﾛｯｸ番号(HSSB用)
        /// </summary>
        /// <param name="prgNo"></param>
        /// <param name="prgBlockNo"></param>
        /// <returns></returns>
        public bool GetNowPrgInfoHSSB(out int prgNo, out int prgBlockNo)
        {
            prgNo = -1;
            prgBlockNo = 0;
            short ret = 0;
            if (!IsConnect) return true; //接続出来ていないとNG

            // The library fills both structures: the first with the executing pointer and the
            // second with the next one.
            Focas1.PRGPNT prgpnt = new Focas1.PRGPNT();
            Focas1.PRGPNT nprgpnt = new Focas1.PRGPNT();
            if (CanUseDll)
            {
                ret = Focas1.cnc_rdexecpt(Hndl, prgpnt, nprgpnt);
                // The same three codes as in GetNowPrgInfo count as "no program" here.
                if(ret.EqualsAny<short>(
                    Focas1.focas_ret.EW_REJECT.ToShort(),
                    Focas1.focas_ret.EW_MODE.ToShort(),
                    Focas1.focas_ret.EW_BUSY.ToShort()
                    )) 
                {
                    prgpnt.prog_no = -1;
                    prgpnt.blk_no = 0;
                }
                else if (!ChkRet(ret, "cnc_rdexecpt", false))
                {
                    return false;
                }
            }
            else
            {
                // Debug values: program 5, block 2, reported as block 3.
                prgpnt.prog_no = 5;
                prgpnt.blk_no = 2;
            }
            prgNo = prgpnt.prog_no;
            prgBlockNo = prgpnt.blk_no;
            // The next-block pointer is only logged, never returned.
            var nPrgNo = nprgpnt.prog_no;
            var nPrgBlockNo = nprgpnt.blk_no;
            // Same +1 shift as GetNowPrgInfo, so both readers report blocks on the same scale.
            prgBlockNo++;

            AddDetailLog(StringMixIn.FormatStr(
                "cnc_rdexecpt prgNo={0} prgBlockNo={1} ret={2} nprgNo={3} nprgBlockNo={4}",
                prgNo, prgBlockNo, ret, nPrgNo, nPrgBlockNo));
            return true;
        }

        /// <summary>
        /// Reads the current sequence number: 0 when disconnected, a fixed 2 without the DLL, and
        /// false only when the Retry call fails.
        /// </summary>
        public bool GetNowSeqNo(out int seqNo)
        {
            seqNo = 0;
            if (!IsConnect) return true; //接続出来ていないとNG

            Focas1.ODBSEQ seq;
            if (CanUseDll)
            {
                seq = new Focas1.ODBSEQ();
                if (!Retry(() => Focas1.cnc_rdseqnum(Hndl, seq), nameof(GetNowSeqNo)))
                {
                    return false;
                }
                seqNo = seq.data;
            }
            else
            {
                seqNo = 2;
            }

            AddDetailLog(StringMixIn.FormatStr("cnc_rdseqnum {0}={1}", nameof(seqNo), seqNo));
            return true;
        }
        /// <summary>
        /// 加工中プログラムパスを取得する。
        /// </summary>
        /// <param name="pgDir"></param>
        /// <returns></returns>
        private bool GetPgFullPath(out string pgDir)
        {
            bool execRet = false;
            pgDir = "";
            if (!IsConnect) return true; //接続出来ていないとNG

            // Fixed 256-byte buffer that the library fills with the path bytes; unused bytes stay
            // zero.
            byte[] ret = new byte[256];
            if (CanUseDll)
            {
                execRet = false;
                // Two checks must both pass. Retry reports failure of the call as a whole, while
                // execRet carries ChkRet's verdict on the library's return code.
                if (!Retry(() =>
                    {
                        var retInt = Focas1.cnc_exeprgname2(Hndl, ret);
                        execRet = ChkRet(retInt, nameof(Focas1.cnc_exeprgname2), !Logger.Config.DetailLog);
                    })
                   )
                {
                    return false;
                }

                if (!execRet) return false;
            }
            else
            {
                // Debug path built from CurrentPgNo, for example 100 gives
                // "//CNC_MEM/USER/EXEPRGPATH1/O100".
                var name = $"//CNC_MEM/USER/EXEPRGPATH1/O{CurrentPgNo}";
                ret = SJis.Encoding.GetBytes(name);
            }
            // The bytes are decoded with the SJis encoding and the trailing part is trimmed before
            // the path is stored.
            var sRet = SJis.Encoding.GetString(ret).DeleteNullBack();
            pgDir = sRet;
            AddDetailLog($"cnc_exeprgname2 length={ret.Length} PgName={sRet}");
            return true;
        }

        /// <summary>
        /// Delegates to UpStart3 with the same number as both start and end, a 1024 buffer size,
        /// and a timeout flag that is discarded.
        /// </summary>
        public bool GetPrgStart3(out string[] prgs, int prgNo, out bool isBusy)
        {
            bool timeout;
            return UpStart3(out prgs, 0, prgNo, prgNo, out isBusy, out timeout, 1024);
        }

        /// <summary>
        /// Marker text added to the end of an upload that ran past the time limit, so the program
        /// text ends with a notice instead of just stopping.
        /// </summary>
        private static string TimeoutPrgs
        {
            get
            {
                return "||\nプログラム取得を中断しました\nProgram acquisition aborted.\n||".RemoveBracket("[");
            }
        }

        /// <summary>
        /// Item1 is true only after a finished upload; Item2 is true only when no path can be found
        /// for prgNo.
        /// </summary>
        public (bool, bool) GetPrgStart4(out string[] prgs, int prgNo, out bool isBusy, out bool timeout)
        {
            short ret;
            var prgData = new byte[1024];
            prgs = new string[0];
            isBusy = false;
            timeout = false;
            // Unlike most readers here, a lost connection counts as a plain failure.
            if (!IsConnect) return (false, false);

            AddLog($"cnc_upstart4 pgNo={prgNo}");
            string name;
            // The main program uses MainFullPath; any other number has to be present in
            // PgNoPathPair.
            if (prgNo == CurrentMainPgNo)
            {
                name = MainFullPath;
            }
            else
            {
                if (!PgNoPathPair.ContainsKey(prgNo))
                {
                    AddLog($"cnc_upstart4 PrgDir Not Found");
                    return (false, true);
                }

                name = PgNoPathPair[prgNo];
            }

            AddLog($"cnc_upstart4 TargetPath={name}");

            // Debug replaces the path before the empty check, so an empty lookup does not stop a
            // debug run.
            if (Debug) name = "DebugPath";
            if (name.IsNullOrEmpty()) return (false, true);

            // A \0 is appended so the encoded bytes form a terminated string for the library.
            name = name + '\0';
            var pgNameByte = SJis.Encoding.GetBytes(name);
            // This Retry overload also hands back the raw code in ret, so busy can be told apart
            // from other failures below.
            bool execRet = Retry(() => { return Focas1.cnc_upstart4(Hndl, 0, pgNameByte); }, out ret, nameof(GetPrgStart4), 5, false);
            // Connection lost during the start call: this is reported through timeout = true
            // rather than DisableUpstart4.
            if (!IsConnect)
            {
                Program.AddLog("Power down at cnc_upstart4", false);
                timeout = true;
                return (false, false);
            }

            // Busy fails this attempt without setting DisableUpstart4, so a later call can try
            // again.
            if (ret == Focas1.focas_ret.EW_BUSY.ToShort())
            {
                return (false, false);
            }

            // Any other start failure sets DisableUpstart4.
            if (!execRet)
            {
                DisableUpstart4 = true;
                return (false, false);
            }

            // A config switch that forces the same disable path, for testing.
            if (Config.DebugUpstart4Faild)
            {
                AddLog("DebugUpstart4Faild");
                DisableUpstart4 = true;
                return (false, false);
            }

            try
            {
                var prg = "";
                // Measures the whole transfer against GetPrgTimeoutMin.
                var sw = Stopwatch.StartNew();
                do
                {
                    // Reset on every pass because the library uses it both ways: buffer size in,
                    // bytes received out.
                    int length = 1024;
                    Program.AddLog("cnc_upload4", false);

                    if (CanUseDll)
                    {
                        // The lambda saves the real code in ret and always returns OK to Retry, so
                        // busy and end-of-data are handled by the branches below, not by Retry.
                        if (!Retry(() =>
                        {
                            ret = Focas1.cnc_upload4(Hndl, ref length, prgData);
                            return Focas1.focas_ret.EW_OK.ToShort();
                        }, nameof(GetPrgStart4)))
                        {
                            return (false, false);
                        }
                    }
                    else
                    {

                        // In debug the whole program arrives as one chunk.
                        prgData = DebugPrg.Get(prgNo, prgNo);
                        length = prgData.Length;
                        ret = Focas1.focas_ret.EW_OK.ToShort();
                    }
                    // Busy waits 50 ms and loops again, because the while condition accepts busy
                    // as well. The timeout check runs only after a chunk arrives, not on busy
                    // passes.
                    if (ret == Focas1.focas_ret.EW_BUSY.ToShort())//EW_BUSY
                    {
                        Thread.Sleep(50); // 50[ms]待つ
                    }
                    else if (ret == Focas1.focas_ret.EW_DATA.ToShort())//EW_DATA
                    {
                        //読み込むデータがない。
                        return (false, false);
                    }
                    else
                    {
                        // Only the first length bytes are decoded, since the buffer may still hold
                        // bytes from a longer earlier chunk.
                        var tmpPrg = SJis.Encoding.GetString(prgData, 0, length).DeleteNullBack();
                        prg += tmpPrg;
                        Program.AddLog($"cnc_upload4 partPrg={tmpPrg}", false);
                        // A chunk whose last byte is '%' ends the program, for example
                        // "...M30\n%".
                        if (prgData[length - 1] == '%')
                        {
                            // 最終データ
                            break;
                        }
                        // Checked after each chunk; on timeout the marker is appended and the
                        // partial text is still split and returned with true.
                        if(sw.Elapsed > GetPrgTimeoutMin)
                        {
                            Program.AddLog("cnc_upload4 Timeout", false);
                            prg += TimeoutPrgs;
                            break;
                        }
                    }
                }
                while (ret == Focas1.focas_ret.EW_OK.ToShort() || ret == Focas1.focas_ret.EW_BUSY.ToShort());
                // Each '\n' starts a new array element.
                prgs = prg.Split('\n');
            }
            catch (Exception exc)
            {
                // Any exception during transfer also sets DisableUpstart4.
                Program.SetErr(exc);
                DisableUpstart4 = true;
                return (false, false);
            }
            finally
            {
                Program.AddLog("cnc_upend4", false);
                // The finally block sends cnc_upend4 on every exit once the start succeeded,
                // including the end-of-data return, a failed Retry and an exception.
                Retry(() => { return Focas1.cnc_upend4(Hndl); }, nameof(GetPrgStart4));
            }
            return (true, false);
        }

        /// <summary>
        /// 加工プログラムを取得する。
        /// </summary>
        /// <param name="prgNo"></param>
        /// <param name="prgs"></param>
        /// <returns></returns>
        public bool GetPrgStartHSSB(out string[] prgs, int prgNo, out bool isBusy)
        {
            short ret;
            Focas1.ODBUP odbup = new Focas1.ODBUP();
            prgs = new string[0];
            isBusy = false;
            // Disconnected returns true with an empty array.
            if (!IsConnect) return true; //接続出来ていないとNG

            Program.AddLog($"cnc_upstart noIs8={Config.PrgNoIs8Digit}", false);

            bool execRet;
            // PrgNoIs8Digit chooses cnc_upstarto8, which takes the int number, over cnc_upstart,
            // which takes a short.
            if (!Config.PrgNoIs8Digit)
            {
                execRet = Retry(() => { return Focas1.cnc_upstart(Hndl, prgNo.ToShort()); }, out ret, nameof(GetPrgStartHSSB), 5, false);
            }
            else
            {
                execRet = Retry(() => { return Focas1.cnc_upstarto8(Hndl, prgNo); }, out ret, nameof(GetPrgStartHSSB), 5, false);
            }

            // Busy returns true with an empty array, so callers must check isBusy, not the return
            // value, to learn that nothing was read.
            if (ret == Focas1.focas_ret.EW_BUSY.ToShort())
            {
                isBusy = true;
                return true;
            }
            else if (!execRet)
            {
                // This is thrown before the try, so no cnc_upend is sent for a start that failed.
                Program.ThrowException();
            }

            try
            {
                var prg = "";
                do
                {
                    // In/out like the upload4 length: capacity in, characters received out.
                    ushort length = 1024;
                    Program.AddLog("cnc_upload", false);
                    if (CanUseDll)
                    {
                        if (!Retry(() =>
                        {
                            ret = Focas1.cnc_upload(Hndl, odbup, ref length);
                            return Focas1.focas_ret.EW_OK.ToShort();
                        }, nameof(GetPrgStartHSSB)))
                        {
                            Program.ThrowException();
                        }
                    }
                    else
                    {
                        // Debug bytes are decoded to chars because this structure holds chars, not
                        // bytes.
                        odbup.data = SJis.Encoding.GetChars( DebugPrg.Get(prgNo, prgNo));
                        length = (ushort)odbup.data.Length;
                        ret = Focas1.focas_ret.EW_OK.ToShort();
                    }
                    // Busy waits 50 ms and loops again; end-of-data returns true with prgs still
                    // empty, and the finally block still sends cnc_upend.
                    if (ret == Focas1.focas_ret.EW_BUSY.ToShort())//EW_BUSY
                    {
                        Thread.Sleep(50); // 50[ms]待つ
                    }
                    else if (ret == Focas1.focas_ret.EW_DATA.ToShort())//EW_DATA
                    {
                        //読み込むデータがない。
                        return true;
                    }
                    else
                    {
                        // Built from the chars directly, with no encoding step, and limited to the
                        // length received.
                        var tmpPrg = new string(odbup.data, 0, length);
                        prg += tmpPrg;
                        Program.AddLog($"cnc_upload partPrg={tmpPrg}", false);
                        if (odbup.data[length - 1] == '%')
                        {
                            // 最終データ
                            break;
                        }
                    }
                }
                while (ret == Focas1.focas_ret.EW_OK.ToShort() || ret == Focas1.focas_ret.EW_BUSY.ToShort());
                prgs = prg.Split('\n');
            }
            finally
            {
                Program.AddLog("cnc_upend", false);
                // The end call always runs after a successful start, which keeps start and end
                // paired.
                Retry(() => { return Focas1.cnc_upend(Hndl); }, nameof(GetPrgStartHSSB));
            }
            return true;
        }


        /// <summary>
        /// 近傍一致した振れ値を返す。
        /// </summary>
        /// <param name="key"></param>
        /// <param name="axisIndex"></param>
        /// <returns></returns>
        private int GetRandomForAxis(string key, int axisIndex)
        {
            // True for seconds 10–19, 30–39 and 50–59: for example second 34 gives 3 % 2 = 1, and
            // the stored value is returned; second 45 gives 4, and a new value is made.
            if (DateTime.Now.Second / 10 % 2 == 1)
            {
                if (RandamAxisValues.ContainsKey(key))
                {
                    //10秒間振れ値を固定する。
                    return RandamAxisValues[key];
                }
            }
            int val;

            // The index is reduced modulo MaxAxis before the comparison with each enabled angle
            // axis, for example MaxAxis 8 and index 11 compare as 3.
            if (McAxisTypeMixIn.Angles
                .Any(x => AxisEnableds.ValueOrDefault(x) && axisIndex % MaxAxis == AxisToIndex(x)))
            {
                // Angle axes jump between four fixed values instead of drifting.
                var seatVals = new[] { 0, 30000, 60000, 90000 };
                val = seatVals[Utils.GetRandom(0, seatVals.Length - 1)];
            }
            else
            {
                // Other axes drift: the previous value (0 when none is stored) plus a random
                // offset between -100000 and 100000, so values change by limited steps.
                val = RandamAxisValues.ValueOrDefault(key) + Utils.GetRandom(-100000, 100000);
            }
            // Stored so the next fixed window returns it and the next drift starts from it.
            RandamAxisValues[key] = val;
            return val;
        }



        /// <summary>
        /// Reads the spindle names into Info.SpindleNames, maps each spindle to a torque
        /// characteristic index in Info.SpindleCharaNos, and records how many entries are valid.
        /// </summary>
        public bool GetSpindleName()
        {
            if (!IsConnect) return true; //接続出来ていないとNG

            var stSpName = new Focas1.ODBSPDLNAME();
            // Requests up to 8 entries; the library replaces this with the number returned.
            short dataNum = 8;

            string stLog;
            if (CanUseDll)
            {
                if (!Retry(() => { return Focas1.cnc_rdspdlname(Hndl, ref dataNum, stSpName); },
                    out _, nameof(GetSpindleName), 5, false))
                {
                    //ポーリングのタイミングによっては面倒がないメッセージが出るのを抑制する。
                    return false;
                }
            }
            else
            {
                // Debug data: two spindles, with dataNum set to 2 to match.
                var ascii = Encoding.ASCII;
                stSpName.data1.name = ascii.GetBytes("S").FirstOrDefault();
                stSpName.data1.suff1 = ascii.GetBytes("M").FirstOrDefault();
                stSpName.data1.suff2 = ascii.GetBytes(" ").FirstOrDefault();
                stSpName.data1.suff3 = 3;
                stSpName.data2.name = ascii.GetBytes("S").FirstOrDefault();
                stSpName.data2.suff1 = ascii.GetBytes("T").FirstOrDefault();
                stSpName.data2.suff2 = ascii.GetBytes(" ").FirstOrDefault();
                stSpName.data2.suff3 = 12;
                dataNum = 2;
            }

            stLog = "";
            for (int i = 0; i < dataNum; i++)
            {
                stLog += $"data{i}=[";
                // Only the first dataNum entries are read, so unfilled slots are never touched.
                var spName = stSpName.datas[i];

                var ascii = Encoding.ASCII;
                stLog += $"{nameof(spName.name)}={ascii.GetString([spName.name])} " +
                    $"{nameof(spName.suff1)}={ascii.GetString([spName.suff1])} " +
                    $"{nameof(spName.suff2)}={ascii.GetString([spName.suff2])} " +
                    $"{nameof(spName.suff3)}={ascii.GetString([spName.suff3])} " +
                    $"spindleName={spName.SpindleName}";
                stLog += $"] ";

                Info.SpindleNames[i] = spName.SpindleName; //[i]が示すのは主電動機特性用システムｺﾝｿｰﾙのインデックス

                // Stays 0 when the feature is off or no characteristic matches.
                var charaNo = 0;

                if (McInfo.TorqueChara2Enable)
                {
                    var axisCharas = Logger.Config.Mc.AxisCharas;
                    // The first AxisCharas index that has a torque characteristic and whose
                    // TargetAxisName matches the spindle name, ignoring case, or -1; for example a
                    // match at index 2 gives charaNo 2.
                    var charaIndex = axisCharas.Indexes().FirstOrDefault(x => axisCharas[x].HasTorqueChara && axisCharas[x].TargetAxisName.EqualsIgnoreCase(spName.SpindleName), -1);
                    if (charaIndex >= 0)
                    {
                        //Config設定しないと、工具管理→軸設定→軸の負荷特性で保存する際、主電動機特性の設定がデフォルトに戻ってしまう。
                        charaNo = charaIndex;
                    }

                }

                Info.SpindleCharaNos[i] = charaNo; //[i] が示すのは主電動機特性第2用システムｺﾝｿｰﾙのインデックス＋１。0はﾃﾞﾌｫﾙﾄ特性１を参照する。
            }
            // Array slots at or above this count are not rewritten, so readers must use it as the
            // bound.
            Info.ValidSpindleNum = dataNum;
            AddLog($"cnc_rdspdlname dataNUM={dataNum} {stLog}");

            return true;
        }


        /// <summary>
        /// システム情報を取得する
        /// </summary>
        private bool GetSysInfo()
        {
            // Disconnected returns true and leaves Info unchanged.
            if (!IsConnect) return true; //接続出来ていないとNG

            Focas1.ODBSYS sys = new Focas1.ODBSYS();
            if (CanUseDll)
            {
                if (!Retry(() => { return Focas1.cnc_sysinfo(Hndl, sys); }, nameof(GetSysInfo))) return false;
                Info.CncType = CncTypeMixIn.FromStr(sys.cnc_type);
                // MaxAxis is used by GetRandomForAxis to reduce axis indexes.
                MaxAxis = sys.max_axis;
                AddLog(new string(sys.mt_type));
                Info.MtType = new string(sys.mt_type).Trim().StrToMtType();

                // The G code type is read only for M and T machine types; for any other type
                // Info.GCodeType keeps its previous value.
                if (Info.MtType.EqualsAny(MtType.M, MtType.T))
                {
                    GCodeType gCodeType;
                    if (!GetGCodeType(out gCodeType)) return false;
                    Info.GCodeType = gCodeType;
                }

                Info.Addinfo = new McAddInfo(sys.addinfo);
            }
            else
            {
                Info.CncType = CncTypeForDebug;
                Info.MtType = MtTypeForDebug;
                Info.Addinfo = AddinfoForDebug;
                Info.GCodeType = GCodeTypeForDebug;
                // Debug version and series strings carry one random digit, for example "ABC4".
                sys.version = $"ABC{Utils.GetRandom(0, 9)}".ToArray();
                sys.series = $"SYS{Utils.GetRandom(0, 9)}".ToArray();
                MaxAxis = 8;
            }
            Info.Series = new string(sys.series);
            Info.SubVer = new string(sys.version);

            // Must run after both branches, because it reads the type values just stored in Info;
            // if it fails, the whole read fails.
            if (!GCodes.Init(Info.CncType, Info.MtType, Info.GCodeType))
            {
                return false;
            }
            // In the debug branch sys.max_axis and sys.axes are those of a freshly created
            // structure, while MaxAxis is 8.
            AddLog($"cnc_sysinfo cnc_type={Info.CncType.Str} mt_type={Info.MtType} addinfo={Info.Addinfo.Value} MaxAxis={sys.max_axis} series={new string(sys.series)} version={new string(sys.version)} axes={new string(sys.axes)}");
            return true;
        }

        /// <summary>
        /// Returns the first run of digits in the file name, for example
        /// "//CNC_MEM/USER/PATH1/O1234" gives 1234; a name with no digits gives -1.
        /// </summary>
        private int PathToNo(string path)
        {
            var match = Path.GetFileName(path).Match(@"\d+");
            var no = -1;
            if (match.Success)
            {
                no = match.Value.ToInt(-1);
            }
            return no;
        }

        private void ReadAllFiles(string searchPath, out List<string> dirNames, out List<string> fileName)
        {
            // In/out: up to 1000 entries are requested, and the library replaces the value with
            // the count actually read.
            var readFileCount = (short)1000;

            dirNames = new List<string>();
            fileName = new List<string>();

            Focas1.IDBPDFADIR adirIn = new Focas1.IDBPDFADIR();
            adirIn.path = searchPath;
            adirIn.req_num = 0;

            var idbadp = new Focas1.ODBPDFADIR2();
            // The raw output buffer holds the marshalled size of one entry times 1000, which
            // matches the request.
            var totalByte = Marshal.SizeOf(idbadp);

            var adirOuts = new byte[totalByte * readFileCount];
            for (int i = 0; i < adirOuts.Length; i++) adirOuts[i] = 0;

            List<Focas1.ODBPDFADIR2> files = new List<Focas1.ODBPDFADIR2>();
            if (CanUseDll)
            {
                // A failed call or lost connection returns with both lists empty.
                if (!Retry(() => { return Focas1.cnc_rdpdf_alldir(Hndl, ref readFileCount, adirIn, adirOuts); }, nameof(ReadAllFiles))) return;
                if (!IsConnect) return; //接続出来ていないとNG

                files = ByteToDir(adirOuts, readFileCount);
            }
            else
            {
                // Debug data: ten file entries whose names repeat in pairs (DebugFile0,
                // DebugFile0, DebugFile1, …) through integer division.
                for (int i = 0; i < 10; i++)
                {
                    var item = new Focas1.ODBPDFADIR2();
                    item.data_kind = 1;
                    item.d_f = $"DebugFile{i / 2}";
                    files.Add(item);
                }
            }

            // data_kind 0 marks a directory and 1 a file; entries of any other kind are ignored.
            var dirs = files.Where(x => x.data_kind == 0).ToList();
            // Directory paths get a trailing "/" so they can serve as the next searchPath, for
            // example "//CNC_MEM/" + "USER" gives "//CNC_MEM/USER/".
            dirNames = dirs.Select(x => searchPath + x.d_f.DeleteNullBack() + "/").ToList();
            var abstractFiles = files.Where(x => x.data_kind == 1).ToList();
            fileName = abstractFiles.Select(x => searchPath + x.d_f.DeleteNullBack()).ToList();
            AddLog($"cnc_rdpdf_alldir path={searchPath} count={readFileCount}"
                + $" ByteLength={adirOuts.Length}"
                + $" dirNames=" + dirs.Select(x => x.d_f).ToList().JoinStr(",")
                + $" fileNames=" + abstractFiles.Select(x => x.d_f).ToList().JoinStr(","));


            // Depth-first: each level's own entries are listed first, and each subdirectory's
            // results are appended after them in listing order.
            foreach (var dir in dirs)
            {
                var dirName = searchPath + dir.d_f.DeleteNullBack() + "/";
                ReadAllFiles(dirName, out var chilDirNames, out var childFilNames);
                dirNames.AddRange(chilDirNames);
                fileName.AddRange(childFilNames);
            }
        }
        #endregion ********************************************************************************
    }
}
