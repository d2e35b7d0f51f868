/*
 * Wraps FOCAS library calls for one CNC connection: it opens the handle, reads parameters, lock
 * state, paths, tool-life and G-code settings, and stores the results in Info or in out values.
 * Calls go through Retry, and ChkRet reads each return code: a socket or HSSB error clears
 * IsConnect, and other errors are logged. Most checks return early when IsConnect is false. Most
 * reads also catch exceptions and pass them to Program.SetErr. When CanUseDll is false, many reads
 * skip the library and use fixed, debug or random values, so the rest of the program can run
 * without a CNC.
 */
using EvlaTix.KMLL;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using static Focas1;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KML.Configs;
using EvlaTix.NcLib;
using GalleVio.Enums;
using GalleVio.SqlServerModel;

using FocasType = System.UInt16;
using Ralvero.Common.UI;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KML.Machine.Focas
{
    public partial class FocasEx : IFocasEx
    {
        #region 基本機能

        /// <summary>
        /// Shows a warning only when connected and Info.IsWarningType() holds; if bit 7 of
        /// parameter 14853 (axis 0) is on, no warning is shown. The message is joined from resource
        /// strings and displayed inside AsyncWork.StartNow, not on the calling path.
        /// </summary>
        private void CheckAndGenWarning()
        {
            try
            {
                if (!IsConnect) return;
                if (!Info.IsWarningType()) return;
                ReadCncBitParameter(14853, 7, 0, out bool blockOn); /* ブロックスキップオプション */
                if (blockOn) return;
                AsyncWork.StartNow(delegate
                {
                    var msg = ResStr(39) + ResStr(40) + "\n" + ResStr(41) + ResStr(42) + ResStr(43) + "\n" + ResStr(44) + ResStr(45);
                    ShowWarningMsg(msg);
                });
            }
            catch (Exception ex) { Program.SetErr(ex); }
        }

        /// <summary>
        /// The logger option check comes first and sits outside the try, so the CNC is read only
        /// when the Fanuc0iD_F_Warning option is on.
        /// </summary>
        private void CheckAndGenWarning0i()
        {
            if (Program.Logger.EditedConfig.Options[LoggerOptionType.Fanuc0iD_F_Warning] == false) return;
            try
            {
                if (!IsConnect) return;
                if (!Info.IsWarningType0i()) return;
                ReadCncBitParameter(13104, 1, 0, out bool noticeOn);
                // Unlike CheckAndGenWarning, the warning appears here only when the bit read (bit
                // 1 of parameter 13104) is on.
                if (!noticeOn) return;
                AsyncWork.StartNow(delegate
                {
                    var msg = ResStr(48) + ResStr(49) + ResStr(50);
                    ShowWarningMsg(msg);
                });
            }
            catch (Exception ex) { Program.SetErr(ex); }
        }

        /// <summary>
        /// Refreshes Info.S30ABlockValid for 3x-series controls at most once a day, measured from
        /// BefoCheckBlockValidTime.
        /// </summary>
        private void CheckBlockValid()
        {
            try
            {
                if (!IsConnect) return;
                if (!Info.CncType.Is3x) return;
                if ((DateTime.Now - BefoCheckBlockValidTime).TotalDays < 1.0) return;
                ReadCncBitParameter(14853, 7, 0, out bool blockOn); /* ブロックスキップオプション */
                Info.S30ABlockValid = blockOn;
                // The timestamp is stored last, so an exception in the read leaves the old time
                // and the next call tries again instead of waiting a day.
                BefoCheckBlockValidTime = DateTime.Now;
            }
            catch (Exception ex) { Program.SetErr(ex); }
        }

        /// <summary>
        /// 3x-series controls get PrgLockEnabled = false without any query. For other controls a
        /// failed GetLockState is turned into an exception, and the catch then treats the lock as
        /// enabled.
        /// </summary>
        private void CheckNcPrgLock()
        {
            if (!IsConnect) return;
            if (Info.CncType.Is3x)
            {
                Info.PrgLockEnabled = false;
                return;
            }
            try
            {
                if (!GetLockState(out bool isNcPgLock)) Program.ThrowException();
                Info.PrgLockEnabled = isNcPgLock;
            }
            catch (Exception ex) { Program.SetErr(ex); Info.PrgLockEnabled = true; }
        }

        /// <summary>
        /// The body runs through Skin.Log under this method's name. HSSB connections and 15-series
        /// controls are skipped. ReadStrokeEnabled must run before Info.StrokeEnabled is tested,
        /// because that flag gates the value and parameter reads that follow.
        /// </summary>
        private void CheckStrokeConfig()
        {
            if (!IsConnect) return;
            Skin.Log(nameof(CheckStrokeConfig), (Ralvero.Common.Action)delegate
            {
                var type = Config.ConnectionType;
                if (type.IsHSSB()) return;
                if (Info.CncType.Is15) return;
                ReadStrokeEnabled();
                if (!Info.StrokeEnabled) return;
                if (Info.StrokeExlmEnabled) ReadExlmValues();
                ReadStrokePrm();
            });
        }

        #endregion

        #region FOCAS関数

        /// <summary>
        /// Returns false only for a non-OK code other than a socket or HSSB error, logging
        /// ResStr(2) formatted with the code and function name unless ignoreErrLog is set. When
        /// IsConnectForDebug is false, every code is forced to EW_SOCKET. Example: EW_SOCKET while
        /// connected logs "ConnectOff cnc_rdparam", sets IsConnect false and still returns true.
        /// </summary>
        private bool ChkRet(short ret, string cncFunc, bool ignoreErrLog = false)
        {
            if (!IsConnectForDebug) ret = (short)focas_ret.EW_SOCKET;
            if (ret == (short)focas_ret.EW_SOCKET || ret == (short)focas_ret.EW_HSSB)
            {
                if (IsConnect) Program.AddLog("ConnectOff " + cncFunc);
                IsConnect = false;
                return true;
            }
            if (ret != (short)focas_ret.EW_OK)
            {
                if (!ignoreErrLog) SetErr(string.Format(ResStr(2), ret, cncFunc));
                return false;
            }
            return true;
        }

        /// <summary>
        /// The two overloads differ only in the buffer type passed to cnc_rdparam; the Retry label
        /// carries the parameter and axis numbers for the log.
        /// </summary>
        private bool Cnc_rdparam(short paramNo, short axisNo, short length, IODBPSD_1 param)
        => Retry(() => Focas1.cnc_rdparam(Hndl, paramNo, axisNo, length, param), $"Cnc_rdparam No={paramNo} axisNo={axisNo}");
        private bool Cnc_rdparam(short paramNo, short axisNo, short length, IODBPSD_INF param)
        => Retry(() => Focas1.cnc_rdparam(Hndl, paramNo, axisNo, length, param), $"Cnc_rdparam No={paramNo} axisNo={axisNo}");


        /// <summary>
        /// Debug mode and HSSB connections skip the call and report success; only an Ethernet-style
        /// link sets the library timeout.
        /// </summary>
        private bool CncSetTimeout(int timeout)
        {
            if (Debug) return true;
            if (Config.ConnectionType.IsHSSB()) return true;
            if (!Retry(() => Focas1.cnc_settimeout(Hndl, timeout), out _, nameof(Focas1.cnc_settimeout), 1)) return false;
            return true;
        }

        /// <summary>
        /// Turns a raw modal value into a double using two flag bytes. The bit named hasMinus (16
        /// on S15, else 64) turns on decimal scaling, and bit 32 (M_mode) flips the sign.
        /// </summary>
        double ConvertModalValue(int value, byte flag, byte flag2)
        {
            var cncType = Info.CncType;
            byte flagMax = (byte)(cncType.Equals(CncType.S15) ? 16 : 64);
            bool hasMinus = flag.AnyBitOn(flagMax);
            bool M_mode = flag.AnyBitOn((byte)32);
            double val = value.ToDbl();
            if (hasMinus)
            {
                int divVal;
                if (cncType.Equals(CncType.S15))
                {
                    divVal = flag & 0xF;
                }
                else if (cncType.Is3x || (cncType.Equals(CncType.S0) && Info.Addinfo.IsModelLatD)) divVal = flag2 & 0xFF;
                else divVal = flag2 & 7;
                // Example on a control that is neither S15 nor 3x: value 12345, flag 96 (64|32),
                // flag2 3 gives 12345 / 10^3 = 12.345, then -12.345. On S15, flag 18 (16|2) gives
                // divVal 2, so the value is divided by 100.
                val /= Math.Pow(10, divVal);
            }
            val *= M_mode ? -1 : 1;
            return val;
        }

        /// <summary>
        /// Opens a library handle by the configured link type: cnc_allclibhndl3 with address, port
        /// and a timeout argument of 2 for Ethernet, and cnc_allclibhndl for HSSB. A non-OK code
        /// that ChkRet rejects throws inside the Retry body, and a failed Retry returns false.
        /// </summary>
        private bool CreateFocasHndl(string ipAdr, int port, out FocasType hndl)
        {
            short ret = (short)focas_ret.EW_OK;
            hndl = default(FocasType);
            var type = Config.ConnectionType;
            FocasType tmpHndl = default(FocasType);

            if (type.IsEther())
            {
                if (!Retry(() =>
                {
                    ret = Focas1.cnc_allclibhndl3(ipAdr, (ushort)port, 2, out tmpHndl);
                    if (!ChkRet(ret, nameof(Focas1.cnc_allclibhndl3))) Program.ThrowException();
                }))
                    return false;
            }
            else if (type.IsHSSB())
            {
                if (!Retry(() =>
                    {
                        ret = Focas1.cnc_allclibhndl(out tmpHndl);
                        if (!ChkRet(ret, nameof(Focas1.cnc_allclibhndl))) Program.ThrowException();
                    })
                )
                    return false;
            }

            hndl = tmpHndl;
            // A socket or HSSB error passes ChkRet but leaves ret non-OK, so the handle is still
            // returned while IsConnect stays false.
            if (ret == (short)focas_ret.EW_OK) IsConnect = true;
            return true;
        }

        /// <summary>
        /// Only program numbers still at -1 or below are filled from their paths through PathToNo;
        /// numbers already known are kept.
        /// </summary>
        private void FixPrgNo(string mainPath, string pgDir)
        {
            if (CurrentMainPgNo <= -1) CurrentMainPgNo = PathToNo(mainPath);
            if (CurrentPgNo <= -1) CurrentPgNo = PathToNo(pgDir);
            AddDetailLog(string.Format("FixPrgNo mainPrgNo={0} prgNo={1} mainPath={2} pgDir={3}", CurrentMainPgNo, CurrentPgNo, mainPath, pgDir));
        }

        /// <summary>
        /// Runs only for 3x-series controls while connected and stores bit 0 of parameter 4541 in
        /// Info.PowerEnabled_30i. Without the library the flag is simply set true.
        /// </summary>
        private void Get31i_PowerEnabled()
        {
            if (!Info.CncType.Is3x) return;
            if (!IsConnect) return;
            try
            {
                if (CanUseDll)
                {
                    if (!ReadCncBitParameter(4541, 0, 1, out bool isOn)) Program.ThrowException();
                    Info.PowerEnabled_30i = isOn;
                }
                else Info.PowerEnabled_30i = true;
            }
            catch (Exception ex) { Program.SetErr(ex); }
        }

        /// <summary>
        /// Stores bit 7 of parameter 14853 as a 0/1 short in Info.BlockOption_31i; without the
        /// library the value comes from Utils.GetRandom(0, 1).
        /// </summary>
        private void Get31i_BlockOption()
        {
            if (!Info.CncType.Is3x) return;
            if (!IsConnect) return;
            try
            {
                if (CanUseDll)
                {
                    if (!ReadCncBitParameter(14853, 7, 0, out bool isOn)) Program.ThrowException();
                    Info.BlockOption_31i = (short)isOn.To01();
                }
                else Info.BlockOption_31i = (short)Utils.GetRandom(0, 1);
            }
            catch (Exception ex) { Program.SetErr(ex); }
        }

        /// <summary>
        /// Reads parameter 7400 bit 3 on 15-series controls and 6800 bit 2 otherwise. A set bit
        /// selects ModalValue, and a clear bit selects OffsetValue.
        /// </summary>
        private void GetToolLifeType()
        {
            if (!IsConnect) return;
            try
            {
                bool isType1;
                if (CanUseDll)
                {
                    var addNo = Info.CncType.Is15 ? 7400 : 6800;
                    var bitPos = Info.CncType.Is15 ? 3 : 2;
                    if (!ReadCncBitParameter(addNo.ToShort(), bitPos.ToShort(), 0, out bool isType2)) Program.ThrowException();
                    isType1 = isType2;
                }
                else isType1 = Utils.GetRandom(0, 1) == 1;
                Info.ToolLifeType = isType1 ? ToolChangeValueType.ModalValue : ToolChangeValueType.OffsetValue;
            }
            catch (Exception ex) { Program.SetErr(ex); }
        }

        /// <summary>
        /// Both outputs stay -1 when the Retry of cnc_getdtailerr fails.
        /// </summary>
        private bool GetDetErr(out short errNo, out short dtErr)
        {
            errNo = -1;
            dtErr = -1;
            ODBERR err = new ODBERR();
            if (!Retry(() => Focas1.cnc_getdtailerr(Hndl, err), nameof(GetDetErr))) return false;
            errNo = err.err_no;
            dtErr = err.err_dtno;
            return true;
        }

        /// <summary>Ether情報を調査する</summary>
        private void GetEtherInfo()
        {
            // A failed Retry returns before Info.CommType is touched. Without the library a random
            // type from 1 to 7 is used with device 1.
            if (!IsConnect) return;
            short type = 0;
            short device = 0;
            string commType;
            if (CanUseDll)
            {
                if (!Retry(() => Focas1.cnc_rdetherinfo(Hndl, out type, out device), out _, nameof(GetEtherInfo))) return;
            }
            else
            {
                type = Utils.GetRandom((short)1, (short)7);
                device = 1;
            }

            // 取得結果
            commType = "";
            // Type codes 1 to 7 map to fixed board descriptions; any other code, including 0,
            // becomes "Ethernet".
            switch (type)
            {
                case 1: commType = "Ethernet Board or Data Server Board"; break;
                case 2: commType = "Fast Ethernet Board or Fast Data Server Board"; break;
                case 3: commType = "Internal Ethernet"; break;
                case 4: commType = "PCMCIA Ethernet"; break;
                case 5: commType = "Windows NT/2000 Ethernet Server"; break;
                case 6: commType = "Windows CE Ethernet Server"; break;
                case 7: commType = "FL-net Board "; break;
                default: commType = "Ethernet"; break;
            }
            Info.CommType = commType;
            AddLog(string.Format("{0} type={1} device{2}", nameof(Focas1.cnc_rdetherinfo), type, device));
        }

        /// <summary>
        /// Only S16 controls are checked; bit 0 of parameter 9968 is stored as 0 or 1.
        /// </summary>
        private void GetFOCAS2_Option16i()
        {
            if (!Info.CncType.Equals(CncType.S16))
                return;
            if (!IsConnect) return;
            try
            {
                if (CanUseDll)
                {
                    if (!ReadCncBitParameter(9968, 0, 0, out bool isOn)) Program.ThrowException();
                    Info.FOCAS2_Option_16i = (short)isOn.To01();
                }
                else Info.FOCAS2_Option_16i = (short)Utils.GetRandom(0, 1);
            }
            catch (Exception ex) { Program.SetErr(ex); }
        }

        /// <summary>
        /// Maps an index to one of the 37 fixed fields gcd0 to gcd36 of the struct, so callers can
        /// loop over them. Any index outside 0 to 36 throws ArgumentOutOfRangeException.
        /// </summary>
        ODBGCD_data GetGCDData(int index, ODBGCD gcd)
        {
            switch (index)
            {
                case 0: return gcd.gcd0;
                case 1: return gcd.gcd1;
                case 2: return gcd.gcd2;
                case 3: return gcd.gcd3;
                case 4: return gcd.gcd4;
                case 5: return gcd.gcd5;
                case 6: return gcd.gcd6;
                case 7: return gcd.gcd7;
                case 8: return gcd.gcd8;
                case 9: return gcd.gcd9;
                case 10: return gcd.gcd10;
                case 11: return gcd.gcd11;
                case 12: return gcd.gcd12;
                case 13: return gcd.gcd13;
                case 14: return gcd.gcd14;
                case 15: return gcd.gcd15;
                case 16: return gcd.gcd16;
                case 17: return gcd.gcd17;
                case 18: return gcd.gcd18;
                case 19: return gcd.gcd19;
                case 20: return gcd.gcd20;
                case 21: return gcd.gcd21;
                case 22: return gcd.gcd22;
                case 23: return gcd.gcd23;
                case 24: return gcd.gcd24;
                case 25: return gcd.gcd25;
                case 26: return gcd.gcd26;
                case 27: return gcd.gcd27;
                case 28: return gcd.gcd28;
                case 29: return gcd.gcd29;
                case 30: return gcd.gcd30;
                case 31: return gcd.gcd31;
                case 32: return gcd.gcd32;
                case 33: return gcd.gcd33;
                case 34: return gcd.gcd34;
                case 35: return gcd.gcd35;
                case 36: return gcd.gcd36;
                default: throw new ArgumentOutOfRangeException(nameof(index));
            }
        }

        /// <summary>
        /// Reads parameter 3401 for axis 0 into an IODBPSD_1 buffer, sized with Marshal.SizeOf.
        /// Bits 128 and 64 of cdata are passed to GCodeTypeMixin.GetGCodeType. Without the library,
        /// GCodeTypeForDebug is returned. The result is false only when the Retry fails.
        /// </summary>
        public bool GetGCodeType(out GCodeType type)
        {
            type = default(GCodeType);
            IODBPSD_1 data = new IODBPSD_1();
            short length = IntMixIn.ToShort(Marshal.SizeOf(data));

            if (CanUseDll)
            {
                if (!Retry(() => Focas1.cnc_rdparam(Hndl, 3401, 0, length, data), nameof(GetGCodeType))) return false;
            }

            if (CanUseDll)
            {
                bool IsGCode8 = data.cdata.AnyBitOn((byte)128);
                bool IsGCode5 = data.cdata.AnyBitOn((byte)64);
                type = GCodeTypeMixin.GetGCodeType(IsGCode8, IsGCode5);
            }
            else type = GCodeTypeForDebug;
            AddLog($"{nameof(Focas1.cnc_rdparam)} {nameof(GCodeType)}={type.GCodeTypeToStr()}");

            return true;
        }

        /// <summary>
        /// Queries lock kind 2 and treats bit 0 of the result as the program edit lock. isNcPgLock
        /// starts true, so a failed Retry returns false with the lock still reported as on. Without
        /// the library, data 0 means unlocked.
        /// </summary>
        bool GetLockState(out bool isNcPgLock)
        {
            isNcPgLock = true;
            FocasType lockKind = 2;

            UInt32 data = 0;
            if (CanUseDll)
            {
                if (!Retry(() => Focas1.cnc_getlockstat(Hndl, lockKind, out data), out _, nameof(GetLockState))) return false;
            }
            else data = 0;

            //プログラム編集ロック
            //0:プログラム編集ロック無効
            //1:プログラム編集ロック有効
            isNcPgLock = data.AnyBitOn(0x00000001u);
            return true;
        }

        /// <summary>
        /// When not connected, returns true with an empty path. The library fills a 244-byte
        /// buffer, which is decoded as Shift-JIS with trailing nulls removed. Without the library
        /// the path is built from CurrentMainPgNo, so 1234 gives
        /// "//CNC_MEM/USER/RDMAINPATH1/O1234".
        /// </summary>
        bool GetMainFullPath(out string pgDir)
        {
            pgDir = "";
            if (!IsConnect) return true;
            byte[] mainPathBytes = new byte[244];

            if (CanUseDll)
            {
                if (!Retry(() => Focas1.cnc_pdf_rdmain(Hndl, mainPathBytes), nameof(Focas1.cnc_pdf_rdmain))) return false;
            }
            else
            {
                var str = StringMixIn.FormatStr("//CNC_MEM/USER/RDMAINPATH1/O{0}", CurrentMainPgNo.ToString());
                mainPathBytes = SJis.Encoding.GetBytes(str);
            }

            pgDir = SJis.Encoding.GetString(mainPathBytes).DeleteNullBack();
            AddDetailLog($"{nameof(Focas1.cnc_pdf_rdmain)} length={pgDir.Length} PgName={pgDir}");
            return true;
        }

        /// <summary>加工済み工作物総数の取得</summary>
        public void GetProcessPartsCount(out int count)
        {
            // int.MinValue marks "not read" when disconnected. A failed read of parameter 6712
            // throws from here without being caught.
            count = int.MinValue;
            if (!IsConnect) return;
            if (!ReadCnc2WordParameter(6712, 0, out var partsCount, true)) Program.ThrowException();
            count = partsCount;
        }

        /// <summary>工具グループ数の取得</summary>
        /// <returns>工具グループ数、有効ならtrue</returns>
        public (bool, int) ReadToolGroupCount()
        {
            //工具グループ数を調査
            if (!IsConnect) return (false, 0);
            // Returns (false, 0) when disconnected or when cnc_rdngrp fails, and a fixed 10 groups
            // without the library.
            ODBTLIFE2 odb = new ODBTLIFE2();
            if (CanUseDll)
            {
                if (!Retry(() => Focas1.cnc_rdngrp(Hndl, odb), nameof(ReadToolGroupCount)))
                    return (false, 0);
            }
            else odb.data = 10;
            AddLog($"{nameof(Focas1.cnc_rdngrp)} odb.data={odb.data}");
            return (true, odb.data);
        }

        /// <summary>
        /// Adds each entry that parses as an int and is not yet present. Text that does not parse
        /// and duplicates are skipped, and existing entries are never removed, so the list only
        /// grows.
        /// </summary>
        public void SetLoggerToolNos(List<string> toolNos)
        {
            foreach (var toolNo in toolNos)
            {
                if (int.TryParse(toolNo, out int t))
                {
                    if (!LoggerToolNos.Contains(t))
                    {
                        LoggerToolNos.Add(t);
                    }
                }
            }
        }

        /// <summary>
        /// Within 10 seconds of the last completed update this returns an empty dictionary, not the
        /// earlier results. Otherwise the entries are split by IsMacroValue, IsRegisterValue and
        /// IsPMacroValue, and each group is read separately; the macro and P-macro groups share
        /// GetToolLifeForMacro with the flag set to false and true.
        /// </summary>
        public Dictionary<int, double> GetMacroRegisterToolLife(Dictionary<int, ToolLifeMacroInfo> infoSet)
        {
            if ((DateTime.Now - BefoToolLifeUpdateTime).TotalSeconds <= 10d)
            {
                return new Dictionary<int, double>();
            }
            var toMakroValues = infoSet.Where(x => x.Value.IsMacroValue()).ToList();
            Dictionary<int, double> makroRet = GetToolLifeForMacro(toMakroValues, false);
            var toRegisterValues = infoSet.Where(x => x.Value.IsRegisterValue()).ToList();
            Dictionary<int, double> registerRet = GetToolLifeForRegister(toRegisterValues);
            var toPMakroValues = infoSet.Where(x => x.Value.IsPMacroValue()).ToList();
            Dictionary<int, double> pMakroRet = GetToolLifeForMacro(toPMakroValues, true);

            // The three result sets are merged by key. If two of them share a key, ToDictionary
            // throws ArgumentException.
            var ret = makroRet.Concat(registerRet).ToDictionary(x => x.Key, x => x.Value).Concat(pMakroRet).ToDictionary(x => x.Key, x => x.Value);

            // The time is recorded only after all three reads and the merge succeed, so an
            // exception earlier lets the next call read again at once.
            BefoToolLifeUpdateTime = DateTime.Now;

            return ret;

        }
    }
    #endregion
}
