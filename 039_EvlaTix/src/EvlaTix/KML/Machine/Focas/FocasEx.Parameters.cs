/*
 * Reads CNC parameters and machine settings through the Focas1 library, substituting random or
 * fixed values when CanUseDll is false. Every reader returns true without reading when IsConnect
 * is false, leaving its out value at the default, and returns false when the library call fails.
 * The private Read… methods call the typed readers with fixed parameter numbers and store the
 * results in Info. They pass any exception to Program.SetErr. Library calls go through Retry,
 * which checks the calling thread against OpenThreadId, retries, and pauses 50 ms after a busy
 * code. SetAxisIndex fills AxisIndexes and AxisEnableds, which RefreshAxisCoes and ReadStrokePrm
 * then index.
 */
namespace EvlaTix.KML.Machine.Focas {

    using EvlaTix.KMLL;
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib;
    using EvlaTix.KML.Configs;
    using EvlaTix.NcLib;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Collections.Generic;
    using System.Linq;
    using System.Text;
    using System.Threading;

    public partial class FocasEx : IFocasEx {

        /// <summary>
        /// Reads a parameter as the 32-bit ldata member of IODBPSD_1 via Cnc_rdparam. It logs the
        /// value and its bits to the detail log or the normal log, as isDetailLog selects.
        /// </summary>
        public bool ReadCnc2WordParameter(short paramNo, short axisNo, out int param, bool isDetailLog = true) {
            param = 0;

            if (!IsConnect) {
                return true;
            }

            Focas1.IODBPSD_1 data = new Focas1.IODBPSD_1();
            // The request length is the marshalled size of the whole struct. The same request
            // therefore serves the byte, word and 2-word readers, which differ only in whether
            // they take cdata, idata or ldata.
            short len = Marshal.SizeOf(data).ToShort();

            if (CanUseDll) {
                if (!Cnc_rdparam(paramNo, axisNo, len, data)) {
                    return false;
                }
            } else {
                // Debug mode yields 0 to 999999 in the full int held by ldata.
                data.ldata = Utils.GetRandom(0, 999999);
            }

            var tmpStr = new BitArray(new int[] { data.ldata }).GetStr();
            param = data.ldata;
            var debugStr = $"ReadCnc2WordParam paramNo={paramNo} axisNo={axisNo} ldata={data.ldata} bitList={tmpStr}";

            if (isDetailLog) {
                AddDetailLog(debugStr);
            } else {
                AddLog(debugStr);
            }

            return true;
        }

        /// <summary>
        /// Same flow as ReadCnc2WordParameter, but it returns the 16-bit idata member.
        /// </summary>
        public bool ReadCnc1WordParameter(short paramNo, short axisNo, out short param, bool isDetailLog = true) {
            param = 0;

            if (!IsConnect) {
                return true;
            }

            Focas1.IODBPSD_1 data = new Focas1.IODBPSD_1();
            short len = Marshal.SizeOf(data).ToShort();

            if (CanUseDll) {
                if (!Cnc_rdparam(paramNo, axisNo, len, data)) {
                    return false;
                }
            } else {
                // The cast to short wraps values above 32767, so a random 40000 becomes -25536.
                data.idata = (short)Utils.GetRandom(0, 65535);
            }

            // idata is widened to int for the 32-bit BitArray, so a negative value such as -1 logs
            // with all 32 bits on.
            var tmpStr = new BitArray(new int[] { data.idata }).GetStr();
            param = data.idata;
            var debugStr = $"ReadCnc1WordParam paramNo={paramNo} axisNo={axisNo} idata={data.idata} bitList={tmpStr}";

            if (isDetailLog) {
                AddDetailLog(debugStr);
            } else {
                AddLog(debugStr);
            }

            return true;
        }

        /// <summary>
        /// Reads the parameter as a byte, then extracts bit bitNo. For byte 10 (binary 1010), bit 1
        /// gives true and bit 2 gives false.
        /// </summary>
        public bool ReadCncBitParameter(short paramNo, short bitNo, short axisNo, out bool param, bool isDetailLog = true) {
            param = false;
            if (!IsConnect) {
                return true;
            }

            // isDetailLog is passed on, so the underlying byte read writes its log line to the
            // same log this call would.
            if (!ReadCncByteParameter(paramNo, axisNo, out var byteValue, isDetailLog)) {
                return false;
            }
            param = GetBitValue(byteValue, bitNo);
            return true;
        }

        public bool ReadCncByteParameter(short paramNo, short axisNo, out int param, bool isDetailLog = true) {
            param = 0;

            if (!IsConnect) {
                return true;
            }

            Focas1.IODBPSD_1 data = new Focas1.IODBPSD_1();
            short len = Marshal.SizeOf(data).ToShort();

            if (CanUseDll) {
                if (!Cnc_rdparam(paramNo, axisNo, len, data)) {
                    return false;
                }
            } else {
                data.cdata = (byte)Utils.GetRandom(0, 255);
            }

            var tmpStr = new BitArray(new byte[] { data.cdata }).GetStr();
            param = data.cdata;
            // The log text comes from resource string 38, formatted with the value, its bits,
            // paramNo and axisNo in that order.
            var debugStr = ResStr(38).FormatStr(data.cdata, tmpStr, paramNo, axisNo);

            if (isDetailLog) {
                AddDetailLog(debugStr);
            } else {
                AddLog(debugStr);
            }

            return true;
        }

        /// <summary>
        /// Collects the names reported by cnc_rdpdf_drive and returns the first one. driveName
        /// stays empty when not connected, when the call fails, or when max_num is 0.
        /// </summary>
        private void ReadCncDrive(out string driveName) {
            driveName = "";

            if (!IsConnect) {
                return;
            }

            Focas1.ODBPDFDRV pdfDrv = new Focas1.ODBPDFDRV();
            if (CanUseDll) {
                if (!Retry(() => Focas1.cnc_rdpdf_drive(Hndl, pdfDrv), nameof(ReadCncDrive))) {
                    return;
                }
            } else {
                pdfDrv.max_num = 1;
                pdfDrv.drive1 = "DEBUG_DRV";
            }

            List<string> tmpList = new List<string>();
            // Only the first max_num entries of the indexed drive fields are read.
            for (int cnt = 0; cnt < pdfDrv.max_num; cnt++) {
                tmpList.Add(pdfDrv[cnt].DeleteNullBack());
            }

            driveName = tmpList.FirstOrDefault("");

            AddLog("cnc_rdpdf_drive driveNames=" + tmpList.JoinStr(","));
        }

        /// <summary>
        /// Reads the parameter with cnc_rdparam3 and returns every element of cdatas, however many
        /// of them the CNC filled.
        /// </summary>
        public bool ReadCncParameter3ForByte(short paramNo, short axisNo, out List<byte> param, bool isDetailLog = true) {
            param = new List<byte>();

            if (!IsConnect) {
                return true;
            }

            Focas1.IODBPSD_3 data = new Focas1.IODBPSD_3();
            // A fixed request length of 36 is passed here, not the marshalled struct size.
            short len = 36;

            if (CanUseDll) {
                if (!Retry(() => Focas1.cnc_rdparam3(Hndl, paramNo, axisNo, len, 1.ToShort(), data), $"cnc_rdparam3 No={paramNo} axisNo={axisNo}")) {
                    return false;
                }
            } else {
                data.datano = Utils.GetRandom<short>(0, 100);

                for (var i = 0; i < data.cdatas.Length; i++) {
                    data.cdatas[i] = Utils.GetRandom<byte>(0, 255);
                }
            }

            param = new List<byte>();
            param.AddRange(data.cdatas);

            string debugStr = $"cnc_rdparam3 paramNo={paramNo} axisNo={axisNo} rawValue={data.cdatas.JoinStr(",")}";
            if (isDetailLog) {
                AddDetailLog(debugStr);
            } else {
                AddLog(debugStr);
            }
            return true;
        }

        /// <summary>
        /// Reads a parameter sized for all axes and decodes it with IODBPSD_INF.GetValue&lt;T&gt;.
        /// For the log, value types use ToString. Only List&lt;byte&gt;, List&lt;short&gt;,
        /// List&lt;int&gt;, List&lt;float&gt; and List&lt;double&gt; are formatted among reference
        /// types; any other reference type logs an empty value.
        /// </summary>
        public bool ReadCncParameter<T>(short paramNo, short axisNo, out T param, bool isDetailLog = true) {
            param = default(T);

            if (!IsConnect) {
                return true;
            }

            Focas1.IODBPSD_INF data = new Focas1.IODBPSD_INF();
            // The length grows with MaxAxis, so MaxAxis 8 gives 4 + 64 = 68.
            short len = (short)(4 + 8 * MaxAxis);

            if (CanUseDll) {
                if (!Cnc_rdparam(paramNo, axisNo, len, data)) {
                    return false;
                }
            } else {
                data.datano = Utils.GetRandom<short>(0, 100);

                for (var i = 0; i < data.datas.Length; i++) {
                    data.datas[i] = Utils.GetRandom<byte>(0, 255);
                }
            }

            param = data.GetValue<T>();

            string valueStr = "";
            if (!typeof(T).IsValueType) {
                if (typeof(T) == typeof(List<byte>)) {
                    valueStr = ((List<byte>)(object)param).JoinStr(",");
                }
                if (typeof(T) == typeof(List<short>)) {
                    valueStr = ((List<short>)(object)param).JoinStr(",");
                }
                if (typeof(T) == typeof(List<int>)) {
                    valueStr = ((List<int>)(object)param).JoinStr(",");
                }
                if (typeof(T) == typeof(List<float>)) {
                    valueStr = ((List<float>)(object)param).JoinStr(",");
                }
                if (typeof(T) == typeof(List<double>)) {
                    valueStr = ((List<double>)(object)param).JoinStr(",");
                }
            } else {
                valueStr = param.ToString();
            }

            string debugStr = $"cnc_rdparam paramNo={paramNo} axisNo={axisNo} value={valueStr} rawValue={data.datas.JoinStr(",")}";
            if (isDetailLog) {
                AddDetailLog(debugStr);
            } else {
                AddLog(debugStr);
            }

            return true;
        }

        /// <summary>
        /// Sets Info.CoordIsDia from bit 3 of parameter 1006 for axis 1. When not connected, the
        /// read yields false. When the read fails, ThrowException is called and whatever it throws
        /// reaches SetErr, leaving CoordIsDia unchanged.
        /// </summary>
        private void ReadDiameterData() {
            try {
                if (!ReadCncBitParameter(1006, 3, 1, out var data, false)) {
                    Program.ThrowException();
                }

                Info.CoordIsDia = data;
                // In Debug the value read is replaced by an even/odd test on a random number.
                if (Debug) {
                    Info.CoordIsDia = (Utils.GetRandom(1, 4) % 2 == 0);
                }
            } catch (Exception ex) {
                Program.SetErr(ex);
            }
        }

        /// <summary>
        /// Exlm1 is read for every CNC type, while Exlm2 and Exlm3 are read only for 0i and 3x. The
        /// result of GetValue is not checked, so a failed read still feeds its out value into
        /// GetBitValue.
        /// </summary>
        private void ReadExlmValues() {
            GetValue(out var exlm1Value, McStrokeValues.Exlm1Address, false);
            Info.Exlm1 = GetBitValue(exlm1Value, McStrokeValues.Exlm1Address.Bit);

            if (Info.CncType.Is0i || Info.CncType.Is3x) {
                GetValue(out var exlm2Value, McStrokeValues.Exlm2Address, false);
                Info.Exlm2 = GetBitValue(exlm2Value, McStrokeValues.Exlm2Address.Bit);

                GetValue(out var exlm3Value, McStrokeValues.Exlm3Address, false);
                Info.Exlm3 = GetBitValue(exlm3Value, McStrokeValues.Exlm3Address.Bit);
            }
        }

        /// <summary>
        /// Tests the mask 1 &lt;&lt; bitNo, so bitNo 3 gives mask 8. C# masks an int shift count to
        /// its low five bits, so bitNo 32 gives mask 1.
        /// </summary>
        public static bool GetBitValue(int value, int bitNo) {
            int bitMask = 1 << bitNo;
            return value.AnyBitOn(bitMask);
        }

        /// <summary>
        /// Reads bits 1 and 2 of parameter 1300 for axis 0 into StrokeEnabled and
        /// StrokeExlmEnabled. On an exception only StrokeEnabled is forced to false;
        /// StrokeExlmEnabled keeps its previous value.
        /// </summary>
        private void ReadStrokeEnabled() {
            try {
                if (!ReadCncBitParameter(1300, 1, 0, out var valuePlus, false)) {
                    Program.ThrowException();
                }
                if (!ReadCncBitParameter(1300, 2, 0, out var valueMinus, false)) {
                    Program.ThrowException();
                }

                Info.StrokeEnabled = valuePlus;
                Info.StrokeExlmEnabled = valueMinus;

            } catch (Exception ex) {
                Program.SetErr(ex);
                Info.StrokeEnabled = false;
            }
        }

        /// <summary>
        /// Builds Strokes, one min/max range per axis type, from the two parameters named in Info.
        /// An early return after a failed read leaves Strokes unchanged.
        /// </summary>
        private void ReadStrokePrm() {
            Skin.Log("Fanuc", nameof(ReadStrokePrm), () => {

                var strokeMinPrmNo = Info.StrokeMinPrmNo;
                var strokeMaxPrmNo = Info.StrokeMaxPrmNo;

                List<float> minValues = new List<float>(),
                    maxValues = new List<float>();

                // 0i and 3x read the limits as floats. Other types read integers and scale them
                // down below.
                if (Info.CncType.Is0i || Info.CncType.Is3x) {
                    try {
                        if (!ReadCncParameter<List<float>>(strokeMinPrmNo.ToShort(), -1, out  minValues, false)) {
                            return;
                        }
                        if (!ReadCncParameter<List<float>>(strokeMaxPrmNo.ToShort(), -1, out maxValues, false)) {
                            return;
                        }
                    } catch (Exception ex) {
                        Program.SetErr(ex);
                    }
                } else {
                    List<int> rawMinValues = new List<int>(),
                        rawMaxValues = new List<int>();

                    try {
                        if (!ReadCncParameter<List<int>>(strokeMinPrmNo.ToShort(), -1, out rawMinValues, false)) {
                            return;
                        }
                        if (!ReadCncParameter<List<int>>(strokeMaxPrmNo.ToShort(), -1, out rawMaxValues, false)) {
                            return;
                        }
                    } catch (Exception ex) {
                        Program.SetErr(ex);
                    }

                    // One coefficient, the value of the first AxisCoes entry, scales every axis.
                    // With coefficient 1000, a raw 123456 becomes 123.456.
                    var coe = this.AxisCoes.FirstOrDefault().Value;
                    minValues = rawMinValues.Select(x => (float)(x / coe)).ToList();
                    maxValues = rawMaxValues.Select(x => (float)(x / coe)).ToList();
                }

                // Each axis type takes the list element at its index from AxisIndexes, so the
                // lists must be long enough for every index SetAxisIndex assigned.
                foreach (var at in McAxisTypeMixIn.GetAll()) {
                    var tmpIndex = AxisIndexes[at];

                    Strokes[at] = new Range<double>(minValues[tmpIndex], maxValues[tmpIndex]);
                }
            });
        }

        /// <summary>
        /// Reads the tap override settings from parameters 5200, 5211, 5201 and 5381, then applies
        /// them through SetTapInfoConfig.
        /// </summary>
        private void ReadTapData() {
            try {
                if (!IsConnect) {
                    return;
                }

                //input
                if (!ReadCncBitParameter(5200, 4, 0, out var enabled, false)) {
                    Program.ThrowException();
                }
                if (!ReadCncByteParameter(5211, 0, out var value, false)) { //PRM5211 アウト倍率
                    Program.ThrowException();
                }

                if (!ReadCncBitParameter(5201, 3, 0, out var type, false)) {
                    Program.ThrowException();
                }
                if (!ReadCncByteParameter(5381, 0, out var returnOverride, false)) {
                    Program.ThrowException();
                }

                // Info is written only after all four reads succeed. A failed read therefore
                // leaves the previous tap values in place and skips SetTapInfoConfig.
                Info.TapOverrideEnabled = enabled;
                Info.TapOutOverride = value;
                Info.TapOverrideType = type;
                Info.TapReturnOverride = returnOverride;
                SetTapInfoConfig();

            } catch (Exception ex) {
                Program.SetErr(ex);
            }
        }

        /// <summary>
        /// TCodeToolChange is the inverse of bit 3 of parameter 5040 for axis 1. When not connected
        /// the bit reads false, so TCodeToolChange becomes true.
        /// </summary>
        private void ReadTCodeToolChangeParam() {
            try {
                if (!ReadCncBitParameter(5040, 3, 1, out var isCCodeToolChange, false)) {
                    Program.ThrowException();
                }

                Info.TCodeToolChange = !isCCodeToolChange;
            } catch (Exception ex) {
                Program.SetErr(ex);
            }
        }

        /// <summary>
        /// Converts the figure counts returned by cnc_getfigure with type 0 into power-of-ten
        /// coefficients. A figure of 3 gives 1000. Disabled axes keep their previous coefficient.
        /// </summary>
        private bool RefreshAxisCoes() {
            if (!IsConnect) {
                return true;
            }

            short[] inFigs = new short[32],
                outFigs = new short[32];

            if (CanUseDll) {
                if (!Retry(() => {
                    return Focas1.cnc_getfigure(Hndl, 0.ToShort(), out var _, inFigs, outFigs);
                }, nameof(RefreshAxisCoes))) {
                    return false;
                }
            } else {
                // The debug branch uses 3 for every figure, giving coefficient 1000.
                outFigs.Initialize(3.ToShort()); //debug
            }

            // The loop runs over a copy of the keys, so the dictionary can be written inside it.
            foreach (var at in AxisCoes.Keys.ToList()) {
                if (AxisEnableds[at]) {
                    AxisCoes[at] = Math.Pow(10, outFigs[AxisToIndex(at)]);
                }
            }

            var tmpList = outFigs.ToList();
            // Each additional axis takes the figure at its own index. The 3 passed to
            // ValueOrDefault covers an index beyond the array, giving 1000.
            foreach (var (num, _) in Info.AddAxisIndexNamePairs) {
                AddAxisCoes[num] = Math.Pow(10, tmpList.ValueOrDefault(num, 3.ToShort()));
            }

            AddDetailLog("cnc_getfigure outFigs={0} AxisCoes={1}".FormatStr(outFigs.JoinStr(","), AxisCoes.JoinStr(",")));

            return true;
        }

        /// <summary>
        /// Returns only the second item of the logger's check for the configured machine IP
        /// address.
        /// </summary>
        private bool CheckNcMacAddress() {
            var tmpTuple = Program.Logger.CheckMcMacAddress(Program.Logger.Config.Mc.IpAdr, Debug);
            return tmpTuple.Item2;
        }

        /// <summary>
        /// Same conversion as RefreshAxisCoes, but cnc_getfigure type 1 returns a single figure,
        /// which sets ToolOffsetCoefficient.
        /// </summary>
        private bool RefreshToolOffsetCoes() {
            if (!IsConnect) {
                return true;
            }

            short[] inFigs = new short[1],
                outFigs = new short[1];

            if (CanUseDll) {
                if (!Retry(() => {
                    return Focas1.cnc_getfigure(Hndl, 1.ToShort(), out var _, inFigs, outFigs);
                }, nameof(RefreshToolOffsetCoes))) {
                    return false;
                }
            } else {
                outFigs.Initialize(3.ToShort()); //debug
            }

            ToolOffsetCoefficient = Math.Pow(10, outFigs[0]);

            AddLog("cnc_getfigure outFigs={0}".FormatStr(outFigs.JoinStr(",")));

            return true;
        }

        /// <summary>
        /// Clears PgNoPathPair and resets DisableUpstart4 to false.
        /// </summary>
        public void ResetReadPrgProp() {
            this.PgNoPathPair.Clear();
            this.DisableUpstart4 = false;
        }

        /// <summary>
        /// Looks up string number no in the "FocasEx" group of the FanucApp resources.
        /// </summary>
        private static string ResStr(int no) => EvlaTix.FanucLib.FanucApp.ResStr.Get("FocasEx", no);

        /// <summary>
        /// Overload that discards the last return code. name defaults to the calling member's name
        /// for ChkRet.
        /// </summary>
        private bool Retry(System.Func<short> func, [CallerMemberName]string name = "") {
            return Retry(func, out var _, name);
        }

        /// <summary>
        /// Runs func inside Skin.Retry with retryCount attempts, and returns the result of
        /// Skin.ExceptionResult around that. A code rejected by ChkRet leads to ThrowException.
        /// addLog is passed to ChkRet inverted.
        /// </summary>
        private bool Retry(System.Func<short> func, out short ret, [CallerMemberName]string name = "", int retryCount = 5, bool ignoreDebugCheck = false, bool addLog = true) {
            CheckThread();

            // Declared outside the lambdas so the last code survives between attempts and reaches
            // ret in the outer finally, even when every attempt throws.
            short retInner = 0;
            try {
                return Skin.ExceptionResult(() => {
                    Skin.Retry(retryCount, () => {
                        var isBusy = false;
                        try {
                            // In Debug, unless ignoreDebugCheck is set, func is not called, and
                            // ChkRet sees the previous code, which starts at 0.
                            if (!Debug || ignoreDebugCheck) {
                                retInner = func();
                            }

                            isBusy = (retInner == Focas1.focas_ret.EW_BUSY.ToInt());
                            if (!ChkRet(retInner, name, !addLog)) {
                                Program.ThrowException();
                            }
                        } finally {
                            // The pause sits in finally so it also follows a busy code that ChkRet
                            // rejected, before the next attempt.
                            if (isBusy) {
                                Thread.Sleep(50);
                            }
                        }
                    });
                });
            } finally {
                ret = retInner;
            }
        }

        /// <summary>
        /// Runs act with five attempts. In Debug act is never run.
        /// </summary>
        private bool Retry(System.Action act) {
            CheckThread();

            return Skin.ExceptionResult(() => {
                Skin.Retry(5, () => {
                    if (!Debug) {
                        act();
                    }
                });
            });
        }

        /// <summary>
        /// A call from a thread other than the one recorded in OpenThreadId is only logged;
        /// execution continues.
        /// </summary>
        private void CheckThread() {
            if (this.OpenThreadId != Current.Thread.ManagedThreadId) {
                Program.AddLog(this.Method(nameof(CheckThread)), "Thread ID Error", true);
            }
        }

        /// <summary>
        /// Each read also runs the thread check. The value is true exactly when Debug is false.
        /// </summary>
        private bool CanUseDll {
            get {
                CheckThread();
                return !this.Debug;
            }
        }
    }

    public partial class FocasEx {
        /// <summary>
        /// Maps the axis names reported by cnc_rdaxisname to McAxisType indexes; unmatched names
        /// become additional axes. AddAxisIndexNamePairs is cleared before the connection check, so
        /// an unconnected call returns true with no additional axes and leaves AxisIndexes
        /// untouched.
        /// </summary>
        public bool SetAxisIndex() {
            try {
                var tmpDict = new Dictionary<McAxisType, int>();
                tmpDict.Initialize(EvlaTix.KMLib.McAxisTypeMixIn.GetAllWithABC(), -1); //default -1
                Info.AddAxisIndexNamePairs.Clear();

                if (!IsConnect) {
                    return true;
                }

                // Passed by ref: the library call receives room for 8 names and replaces the count
                // with the number it returned, which bounds every loop below.
                short data_num = 8;
                var names = new Focas1.ODBAXISNAME();

                if (CanUseDll) {
                    if (!Retry(() => Focas1.cnc_rdaxisname(Hndl, ref data_num, names), out var _, nameof(SetAxisIndex))) {
                        return false;
                    }
                } else {
                    // debug
                    var tmpConfig = Program.Logger.GetNcPathDebug().AxisIndexName;
                    var tmpConfig2 = Program.Logger.GetNcPathDebug().AxisIndexSuff;
                    var dNames = new Focas1.ODBAXISNAME();
                    for (var i = 0; i < data_num; i++) {
                        dNames[i].name = tmpConfig[i];
                        dNames[i].suff = tmpConfig2[i];
                    }

                    // The debug names are rotated to start at AxisIndexFirst. With first 2,
                    // names[0] takes dNames[2], and names[6] wraps to dNames[0].
                    var deviceFirst = Program.Logger.GetNcPathDebug().AxisIndexFirst;
                    if (deviceFirst < 0) {
                        deviceFirst = 0;
                    }
                    for (var i = 0; i < data_num; i++) {
                        var o = (deviceFirst + i) % data_num;
                        names[i].name = dNames[o].name;
                        names[i].suff = dNames[o].suff;
                    }
                }

                Info.ValidAxisCount = data_num;
                var tmpMessageShortList = new List<string>();
                var tmpMessageList2 = new List<string>();
                for (var cnt = 0; cnt < data_num; cnt++) {
                    bool hit = false;
                    // The loop does not stop at a match. Every still-unassigned type whose name
                    // begins with the decoded character takes cnt, and an already assigned type
                    // keeps its first index.
                    foreach (var at in tmpDict.Keys.ToList()) {
                        if (SJis.Encoding.GetChars(new[] { names[cnt].name })
                            .FirstOrDefault().Equals(at.Name().First()) && tmpDict[at] == -1) {
                            tmpDict[at] = cnt;
                            hit = true;
                        }
                    }

                    if (!hit) {
                        // An unmatched axis whose index or name is already recorded is skipped,
                        // and the continue also keeps it out of AllAxisName.
                        if (Info.AddAxisIndexNamePairs.ContainsKey(cnt) || Info.AddAxisIndexNamePairs.ContainsValue(names[cnt].AxisName)) {
                            continue;
                        }
                        Info.AddAxisIndexNamePairs.Add(cnt, names[cnt].AxisName);
                        tmpMessageShortList.Add("SetAddAxisIndex AddressName={0} Index={1}".FormatStr(names[cnt].AxisName, cnt));
                    }

                    tmpMessageList2.Add(names[cnt].AxisName);
                }

                Info.AllAxisName = tmpMessageList2;
                // All types are reset to disabled before matched ones are enabled. AxisIndexes
                // entries of unmatched types are not cleared.
                AxisEnableds.Initialize(McAxisTypeMixIn.GetAllWithABC(), false);

                foreach (var at in tmpDict.Keys.ToList()) {
                    if (tmpDict[at] != -1) {
                        AxisIndexes[at] = tmpDict[at];
                        AxisEnableds[at] = true;
                        tmpMessageShortList.Add("SetAxisIndex AddressName={0} Index={1}".FormatStr(at.Name(), AxisIndexes[at]));

                    }
                }
                // Info receives copies, so later changes to the instance dictionaries do not alter
                // them.
                Info.AxisEnabled = new Dictionary<McAxisType, bool>(this.AxisEnableds);
                Info.AxisIndexes = new Dictionary<McAxisType, int>(this.AxisIndexes);
                tmpMessageShortList.ForEach(AddDetailLog);

                var tmpMessageList = new List<string>();
                for (var i = 0; i < data_num; i++) {
                    var s = "AXIS={0}".FormatStr(i);
                    s += " AddressName={0}".FormatStr(SJis.Encoding.GetString(new[] { names[i].name }));
                    s += " suff={0}".FormatStr(SJis.Encoding.GetString(new[] { names[i].suff }));
                    s += " ";
                    tmpMessageList.Add(s);
                }
                AddDetailLog("cnc_rdaxisname {0}".FormatStr(tmpMessageList.JoinStr(",")));

                return true;
            } catch (Exception ex) {
                // Any exception goes to SetErr and the method reports failure.
                Program.SetErr(ex);
                return false;
            }
        }
    }
}
