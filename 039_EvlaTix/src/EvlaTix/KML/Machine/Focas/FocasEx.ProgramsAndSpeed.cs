/*
 * Reads FANUC CNC parameters over FOCAS to set up the connection's unit and scaling state: the
 * feed-rate factor, minimum-unit and inch/per-revolution flags, per-axis command multipliers, and
 * the maps from ATC M codes to program numbers. It also reads actual feed, spindle speed and
 * spindle torque, writes macro variables, selects the path, downloads program text and changes the
 * communication timeout. Some of this state feeds later calls: ReadSpeed multiplies by the
 * FeedSpeedRate that CalcFeedSpeedRate leaves behind, and GetCommandMultiplyParams looks up
 * AxisIndexes, so axis indexes must be set first. When the DLL is unavailable or Debug is set,
 * fixed or random values stand in for CNC replies. Many public calls report success right away
 * when not connected, and private readers send exceptions to Program.SetErr instead of passing
 * them on.
 */
#region Using Directives

using EvlaTix.KMLL;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KML;
using EvlaTix.KML.Configs;
using EvlaTix.KML.Machine.Focas;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.NcLib;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Threading;

#endregion

namespace EvlaTix.KML.Machine.Focas
{
    /// <summary>
    /// FANUCのFOCAS(Ethernet/HSSBNode2/HSSBHost/Serial)とのインターフェイスです。
    /// </summary>
    public partial class FocasEx : IFocasEx
    {
        #region PrivateMethod

        /// <summary>
        /// Feed単位と倍率を考慮したFeed速度を算出し、記録しています。
        /// </summary>
        private void CalcFeedSpeedRate()
        {
            // Reset first so that every early return and every failure leaves the plain factor 1.0
            // and never a value from an earlier connection.
            FeedSpeedRate = 1.0;
            try
            {
                // Only a lathe on an 18-series control goes on to the parameter reads; any other
                // machine keeps 1.0.
                if (!Info.MtType.IsLathe() || !Info.CncType.Is18)
                {
                    return; 
                }

                // パラメータ
                // NO.3107#3 - [送り速度単位Bit] 1:HPG時の送り速度単位が比例定数 0:分間送り速度
                if (!ReadCncBitParameter(3107, 3, 0, out bool isHPGWork0))
                {
                    Program.ThrowException();
                }
                // NO.3191#0 - [送り速度比例定数選択1] 1:送り速度単位が比例定数
                if (!ReadCncBitParameter(3191, 0, 0, out bool isHPGWork1))
                {
                    Program.ThrowException();
                }
                // NO.3191#5 - [送り速度比例定数選択2] 1:この設定を無効
                if (!ReadCncBitParameter(3191, 5, 0, out bool isHPGWork2))
                {
                    Program.ThrowException();
                }

                // Debug
                if (Debug)
                {
                    // In Debug the three bits read above are overwritten, so the config switch
                    // alone decides between 0.01 and 1.0.
                    if (Config.DebugTmdFeedSpeedOn) // 倍率あり
                    {
                        isHPGWork0 = true;
                        isHPGWork1 = true;
                        isHPGWork2 = false;
                    }
                    else
                    {
                        // 倍率無し
                        isHPGWork0 = false;
                        isHPGWork1 = false;
                        isHPGWork2 = false;
                    }
                }

                // Feed速度倍率の計算
                // 倍率 有効条件：送り速度単位が比例定数
                if (isHPGWork0 && isHPGWork1 && !isHPGWork2)
                {
                    // Under this factor a raw feed of 12345 with dec 3 reads as 12.345 and
                    // ReadSpeed turns it into 0.12345.
                    FeedSpeedRate = 0.01;
                }
            }
            catch (Exception ex)
            {
                // Any exception reaching here, including one raised after a failed parameter read,
                // leaves the factor at 1.0.
                Program.SetErr(ex);
                FeedSpeedRate = 1.0;
            }
        }

        /// <summary>
        /// 主軸もしくは軸の電源遮断パラメータの異常を表示する。
        /// </summary>
        private void ShowPowerWarning()
        {
            // The guards run in order, and the message is skipped when the feature is off, the
            // warning was already shown, or the control reports power shutoff as enabled.
            if (!IsConnect) return;
            if (!Config.AxisSpindlePowerEnabled) return;
            if (PowerWarningShown) return;
            if (Info.PowerEnabled_30i) return;

            Program.ShowErrMsgBoxAsync(ResStr(51));

            // The flag is set once the box has been queued, so later calls stay silent until
            // something else clears it.
            PowerWarningShown = true;

            return;
        }

        /// <summary>
        /// 抵抗制御溝退避処理パラメータの異常を表示する。
        /// </summary>
        private void ShowResistanceWarning()
        {
            if (!IsConnect) return;
            if (!Config.ResistanceEnabled) return;
            if (ResistanceWarningShown) return;

            // The warning is shown only when no axis entry and not the main axis reports
            // resistance retract as enabled; one enabled axis is enough to suppress it.
            if (Info.AxisResistanceEnabled.Any(x => x.Value)) return;
            if (Info.MainAxisResistanceEnabled) return;

            Program.ShowErrMsgBoxAsync(ResStr(52));

            ResistanceWarningShown = true;

            return;
        }

        /// <summary>
        /// 最小単位情報を読み込んで記録します。
        /// </summary>
        private void GetMinUnitParams()
        {
            try
            {
                // Debug用
                bool isIPRWork;
                bool isDpiFanucWork;

                // Debug fixes the inch flag on, the DPI flag off and all unit bits off, so the
                // unit type is whatever GetMinUnitType gives for no bits set.
                if (Debug)
                {
                    isIPRWork = true;
                    isDpiFanucWork = false;
                    MinUnitBitsInfo.IsA = false;
                    MinUnitBitsInfo.IsC = false;
                    MinUnitBitsInfo.IsD = false;
                    MinUnitBitsInfo.IsE = false;
                }
                else
                {
                    // The DPI flag comes from the same parameter on every control family; only the
                    // unit bits differ by family.
                    if (!ReadCncBitParameter(3401, 0, 0, out isDpiFanucWork))
                    {
                        Program.ThrowException();
                    }

                    // The family decides which parameter and axis argument hold the unit bits:
                    // 1013 with axis 1 for 30-series or 0i model D, 1012 for 15-series, 1004
                    // otherwise.
                    if (Info.CncType.Is3x || (Info.CncType.Is0i && Info.Addinfo.IsModelLatD))
                    {
                        isIPRWork = false;

                        // 最小設定単位種別を読み込んでおく
                        if (!ReadCncBitParameter(1013, 0, 1, out bool a)) Program.ThrowException();
                        if (!ReadCncBitParameter(1013, 1, 1, out bool c)) Program.ThrowException();
                        if (!ReadCncBitParameter(1013, 2, 1, out bool d)) Program.ThrowException();
                        if (!ReadCncBitParameter(1013, 3, 1, out bool e)) Program.ThrowException();
                        // isIPRWork is set to false just above so it has a value, and this read
                        // then overwrites it.
                        if (!ReadCncBitParameter(1013, 7, 1, out isIPRWork)) Program.ThrowException();

                        MinUnitBitsInfo.IsA = a;
                        MinUnitBitsInfo.IsC = c;
                        MinUnitBitsInfo.IsD = d;
                        MinUnitBitsInfo.IsE = e;
                        MinUnitBitsInfo.GetMinUnitType();
                    }
                    else if (Info.CncType.Is15)
                    {
                        if (!ReadCncBitParameter(1012, 0, 0, out bool a)) Program.ThrowException();
                        if (!ReadCncBitParameter(1012, 1, 0, out bool c)) Program.ThrowException();
                        if (!ReadCncBitParameter(1012, 2, 0, out bool d)) Program.ThrowException();
                        if (!ReadCncBitParameter(1012, 3, 0, out bool e)) Program.ThrowException();

                        MinUnitBitsInfo.IsA = a;
                        MinUnitBitsInfo.IsC = c;
                        MinUnitBitsInfo.IsD = d;
                        MinUnitBitsInfo.IsE = e;
                        // The 15-series branch reads no inch bit, so the flag is always false
                        // there.
                        isIPRWork = false;
                    }
                    else
                    {
                        // This branch reads no E bit, so MinUnitBitsInfo.IsE keeps whatever value
                        // it had before.
                        if (!ReadCncBitParameter(1004, 0, 0, out bool a)) Program.ThrowException();
                        if (!ReadCncBitParameter(1004, 1, 0, out bool c)) Program.ThrowException();
                        if (!ReadCncBitParameter(1004, 2, 0, out bool d)) Program.ThrowException();
                        if (!ReadCncBitParameter(1004, 7, 0, out isIPRWork)) Program.ThrowException();

                        MinUnitBitsInfo.IsA = a;
                        MinUnitBitsInfo.IsC = c;
                        MinUnitBitsInfo.IsD = d;
                    }
                }

                // The three results are published to Info together at the end, so an exception in
                // any read leaves all three Info values unchanged.
                Info.NcMinimumUnit = MinUnitBitsInfo.GetMinUnitType();
                Info.DPI_Fanuc = isDpiFanucWork;
                Info.IPR_IESP = isIPRWork;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }
        }

        /// <summary>
        /// 指令倍率情報を読み込んで記録します。
        /// </summary>
        private void GetCommandMultiplyParams()
        {
            try
            {
                // Debug用
                if (Debug)
                {
                    // Debug gives each axis type a multiplier of twice its position plus two: the
                    // first gets 2, the second 4, the third 6.
                    foreach (var (mcAxisType, idx) in McAxisTypeMixIn.GetAll().AndIndex())
                    {
                        NcCommandMultiplyInfos[mcAxisType] = new NcCommandMultiplyInfo((byte)(2 * (idx + 1)));
                    }
                    Info.NcCommandMultiplyInfos = new Dictionary<McAxisType, NcCommandMultiplyInfo>(NcCommandMultiplyInfos);
                    return;
                }

                List<byte> workParams1820 = new List<byte>(); // 1820番一式（各軸ごとの指令倍率）
                // Axis argument -1 asks for parameter 1820 of every axis in one call, and each
                // axis then picks its entry by index.
                if (!ReadCncParameter(1820, -1, out workParams1820)) //無駄に2回取るのはダメなので、全部いっぺんに取る
                {
                    Program.ThrowException();
                }

                //【指令倍率】
                foreach (McAxisType axisType in McAxisTypeMixIn.GetAll())
                {
                    // AxisIndexes must already hold every axis type, so the axis setting has to be
                    // read before this method runs.
                    var idx = AxisIndexes[axisType];
                    // An axis whose index falls outside the returned list gets the default value
                    // rather than an exception.
                    NcCommandMultiplyInfos[axisType] = workParams1820.ContainsIndex(idx)
                        ? new NcCommandMultiplyInfo(workParams1820[idx]) : default;
                }

                // Info receives its own copy, so later edits to NcCommandMultiplyInfos do not
                // reach it until the next refresh.
                Info.NcCommandMultiplyInfos = new Dictionary<McAxisType, NcCommandMultiplyInfo>(NcCommandMultiplyInfos);
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }
        }

        /// <summary>
        /// 刃具管理用のディクショナリNoSetを作成します。
        /// </summary>
        /// <param name="toolNos"></param>
        private void CreateToolNoSet(List<int> toolNos)
        {
            //工具番号からグループ番号を引くDictionaryを作成

            ToolManageSeq.ToolNoSet = new Dictionary<int, List<int>>();
            // Groups tools by their life-management group: tools 1, 2 and 3 with groups 5, 5 and 0
            // give {5: [1, 2]}.
            foreach (int TN in toolNos)
            {
                int retGrpId;
                ReadGrpId((short)TN, out retGrpId);
                // A group number of zero or less counts as no group, and such tools are left out
                // of the map.
                if (retGrpId > 0)
                {
                    if (!ToolManageSeq.ToolNoSet.ContainsKey(retGrpId))
                    {
                        ToolManageSeq.ToolNoSet[retGrpId] = new List<int>();
                    }

                    ToolManageSeq.ToolNoSet[retGrpId].Add(TN);
                }
            }

            //キーだけを先に作成しておく
            ToolManageSeq.GrpManageInfoSet.Initialize(ToolManageSeq.ToolNoSet.Keys, _ => new ToolAutoManageInfo());
        }

        /// <summary>
        /// Each access builds a new dictionary that maps an M number to the parameter holding its
        /// program number.
        /// </summary>
        private Dictionary<int, int> AtcPrgParamSetFrom18i => new Dictionary<int, int> // P9001について考慮する必要なし
        {
            { 9001,6071 },{ 9002,6072 },{ 9003,6073 },{ 9004,6074 },{ 9005,6075 },
            { 9006,6076 },{ 9007,6077 },{ 9008,6078 },{ 9009,6079 },
        };

        /// <summary>
        /// The 30-series table covers M numbers 9020 to 9029 and uses parameters 6080 to 6089.
        /// </summary>
        private Dictionary<int, int> AtcPrgParamSetFrom30i => new Dictionary<int, int> // P8000について考慮する必要なし
        {
            { 9020,6080 },{ 9021,6081 },{ 9022,6082 },{ 9023,6083 },{ 9024,6084 },
            { 9025,6085 },{ 9026,6086 },{ 9027,6087 },{ 9028,6088 },{ 9029,6089 },
        };

        /// <summary>
        /// 機種別に自動交換設定の読み込みを行います。
        /// </summary>
        private void GetAtcPrgs()
        {
            //毎回、AtcPrgSet を再作成する (空台車が0に切替わる時もあるため)

            if (!IsConnect) return;

            try
            {
                // The map is built in a local dictionary and assigned in one step, so an exception
                // partway through leaves the previous AtcPrgSet in place.
                var macroSetParam = new Dictionary<int, int>();

                // Mコード、Oプログラム番号のディクショナリの作成
                //---------------------------
                foreach ((int MNumber, int pCode) in Info.CncType.Is3x ? AtcPrgParamSetFrom30i : AtcPrgParamSetFrom18i)
                {
                    // Each parameter holds a program number, which is stored under its M number:
                    // if parameter 6071 holds 100, the result holds 9001 → 100.
                    if (!ReadCnc2WordParameter((short)pCode, 0, out int prgNum))
                    {
                        Program.ThrowException();
                    }

                    macroSetParam.Add(MNumber, prgNum);
                }

                // The map is rebuilt on every call instead of being updated in place, so entries
                // that have gone away are dropped.
                AtcPrgSet = macroSetParam;
                //---------------------------


                // 範囲Mコードのディクショナリの作成
                //---------------------------
                if (Info.CncType.Is3x)
                {
                    // Only 30-series controls get a range map; on other controls AtcPrgRangeSet
                    // keeps whatever it held before.
                    var macroSetRange = new Dictionary<int, int>();

                    // K1:PMCから6047番に複数工具収納位置指定機能のM機能が入る
                    // K2:PMCから6048番に始めの工具グループ番号が入る
                    // K3:PMCから6049番にグループ数
                    if (!ReadCnc2WordParameter(6047, 0, out int mCode)) Program.ThrowException();
                    if (!ReadCnc2WordParameter(6048, 0, out int startPrgNum)) Program.ThrowException();
                    if (!ReadCnc2WordParameter(6049, 0, out int prgCount)) Program.ThrowException();

                    AddLog($"GetMacroRange MCodeStart={mCode} PrgStart={startPrgNum} PrgCount={prgCount}");

                    // With mCode 100, startPrgNum 9100 and prgCount 3, keys 9100, 9101 and 9102
                    // each map to 101; a count of zero or less leaves the map empty.
                    for (int i = 0; i < prgCount; i++)
                    {
                        macroSetRange[startPrgNum + i] = mCode + 1;
                    }

                    AtcPrgRangeSet = macroSetRange;
                }
                //---------------------------


                // デバックコードの設定
                //---------------------------
                if (Debug)
                {
                    // Debug replaces both maps. With prgCount 1 only the first configured M code
                    // is added, under key 99999: ATC types "M6", "M8" give {99999: 6}.
                    AtcPrgSet.Clear();
                    AtcPrgRangeSet.Clear();

                    List<int> ms = MCodeList(Program.Logger.Config.Mc.AtcTypes);

                    int prgStartNum = 99999;
                    int prgCount = 1;

                    int writeCount = 0;
                    foreach (int m in ms)
                    {
                        if (prgCount > writeCount)
                        {
                            AtcPrgSet.Add(prgStartNum + writeCount, m);
                            writeCount++;
                        }
                        else
                        {
                            break;
                        }
                    }
                }
                //---------------------------
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }

        }

        /// <summary>
        /// "M"で始まるコードをintに変換し、リストに格納し返します。
        /// </summary>
        /// <param name="types">対象となるマクロコード</param>
        /// <returns>intに変換されたマクロコードのリスト</returns>
        public static List<int> MCodeList(IEnumerable<string> types)
        {
            // Every "M" in a code is removed before conversion, so "M06" becomes 6, while codes
            // that do not start with "M", such as "T1", are dropped.
            return types.Where(x => x.StartsWith("M")) //'M'で始まるコードだけにする
                       .Select(x => x.Replace("M", "").ToDbl().ToInt()) //str->dbl->intに変換する  デバッグコードの中に"M,--,--"等が入っている時がある
                       .ToList();
        }

        /// <summary>
        /// プログラム番号を検索し、その状態を取得します。
        /// </summary>
        /// <param name="prgNum"></param>
        /// <param name="state"></param>
        /// <returns></returns>
        public bool PrgNoExsist(int prgNum, out OnumState state)
        {
            // The return value is always true; the result of the search is reported only through
            // state.
            state = OnumState.None;

            if (!IsConnect) return true;

            short ret;
            // The 8-digit setting picks the search call: the short form narrows the number to
            // short, and the o8 form takes the full int.
            if (CanUseDll)
            {
                if (!Config.PrgNoIs8Digit)
                {
                    ret = Focas1.cnc_search(Hndl, prgNum.ToShort());
                    AddLog($"cnc_search ret={ret}");
                }
                else
                {
                    ret = Focas1.cnc_searcho8(Hndl, prgNum);
                    AddLog($"cnc_searcho8 ret={ret}");
                }
            }
            else
            {
                ret = Focas1.focas_ret.EW_OK.ToShort();
            }

            // Only EW_DATA and EW_PROT are told apart; EW_OK, and any other error code, both give
            // OnumState.None.
            state = ret == Focas1.focas_ret.EW_DATA.ToShort() ? OnumState.NotExist
                  : ret == Focas1.focas_ret.EW_PROT.ToShort() ? OnumState.Protect
                  : OnumState.None;

            AddLog($"cnc_search prgNo={prgNum}  State={state.Key()}");

            return true;
        }

        /// <summary>
        /// 各種パラメータ、オフセットより軸設定を行います。
        /// </summary>
        /// <returns>エラーなく読み込めたか</returns>
        public bool ReadAxisSetting()
        {
            // The && stops at the first failure, so the coefficients are not refreshed when the
            // axis indexes could not be set.
            return SetAxisIndex() && RefreshAxisCoes();
        }

        /// <summary>
        /// Feed速度の読み込み
        /// </summary>
        public bool ReadSpeed(out double f, out double s, out bool fIsPerMin)
        {
            // These defaults are what callers get when not connected: zero speeds in per-minute
            // mode, with success reported.
            f = 0.0;
            s = 0.0;
            fIsPerMin = true;

            if (!IsConnect) return true;

            var w = new Focas1.ODBSPEED();
            if (CanUseDll)
            {
                if (!Retry(() => Focas1.cnc_rdspeed(Hndl, -1, w), out short ret, "ReadSpeed"))
                {
                    return false;
                }
            }
            else
            {
                // Without the DLL, random values with three decimals stand in, and the feed unit
                // code follows the debug per-minute and inch-input settings.
                w.acts.data = Utils.GetRandom<int>(1000, 999999);
                w.actf.data = Utils.GetRandom<int>(1000, 999999);
                w.acts.dec = 3;
                w.actf.dec = 3;
                w.actf.unit = DebugFeedIsMin ? (short)0 : (short)3;
                if (Program.Logger.GetNcPathDebug().IsInchInput)
                {
                    w.actf.unit = DebugFeedIsMin ? (short)1 : (short)4;
                }
            }

            // Raw data is scaled by its decimal count: data 15000 with dec 3 gives 15.0.
            double x = w.acts.data.ToDbl() / Math.Pow(10, w.acts.dec);
            s = x;

            // The feed is scaled by its decimal count and then by FeedSpeedRate, so its value
            // depends on CalcFeedSpeedRate having run.
            double y = w.actf.data.ToDbl() / Math.Pow(10, w.actf.dec) * FeedSpeedRate;
            SpeedUnitType speedUnitType = w.actf.unit.NumToType();

            // The unit code decides both outputs: per-revolution units clear fIsPerMin, and inch
            // units convert the feed to millimetres.
            fIsPerMin = !speedUnitType.IsPerRev();
            f = y;

            if (speedUnitType.IsInchType())
            {
                f = AnyClass.InchToMm(f);
            }

            AddDetailLog($"cnc_rdspeed acts(data={w.acts.data},dec={w.acts.dec},unit={w.acts.unit},name={w.acts.name},suff={w.acts.suff})" +
                         $" actf(data={w.actf.data},dec={w.actf.dec},unit={w.actf.unit},name={w.actf.name},suff={w.actf.suff})" +
                         $" fIsPerMin={fIsPerMin.To01()} RetData={y} FeedSpeedRate={FeedSpeedRate}");
            return true;
        }

        /// <summary>
        /// トルクによる主軸負荷検出が利用可能な場合はトルクを取得します。
        /// </summary>
        /// <param name="trqs"></param>
        /// <returns></returns>
        public bool ReadTorqueByFunc(out List<int> trqs)
        {
            // trqs is created before the guards, so callers get an empty list and true when not
            // connected or when torque reading is not supported.
            trqs = new List<int>();

            if (!IsConnect) return true;
            if (!TorqueByFuncSupport) return true;

            var w = new Focas1.ODBLOAD();

            // The length argument allows for up to 32 axes: 4 + 2 × 32 = 68.
            short maxAxis = 32;
            try
            {
                if (!Retry(() =>
                {
                    var ret = Focas1.cnc_loadtorq(Hndl, 1,
                        -1, (short)(4 + (2 * maxAxis)), w);
                    AddDetailLog($"cnc_loadtorq ret={ret}");
                    return ret;
                }, "ReadTorqueByFunc"))
                {
                    Program.ThrowException();
                }

                if (Debug)
                {
                    // Debug replaces the reply with random values between -100 and 100, stored as
                    // ushort.
                    w.data = new ushort[Info.ValidSpindleNum];
                    for (int i = 0; i < w.data.Length; i++)
                    {
                        w.data[i] = (ushort)Utils.GetRandom<int>(-100, 100, 1);
                    }
                }

                for (var i = 0; i < Info.ValidSpindleNum; i++)
                {
                    // Each ushort is read back as a signed short, so 65436 becomes -100 and
                    // negative torque keeps its sign.
                    trqs.Add((short)w.data[i]);
                }

                AddDetailLog($"cnc_loadtorq values={string.Join(",", trqs)}");
                return true;
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                // On failure the list gets one zero per valid spindle, so callers still see the
                // expected count alongside false.
                for (var i = 0; i < Info.ValidSpindleNum; i++)
                {
                    trqs.Add(0);
                }

                return false;
            }
        }

        /// <summary>
        /// 各種Focasのデータの読み込み処理を行います。
        /// </summary>
        public bool RefreshData()
        {
            // The result is always true; the two refresh steps report nothing back here.
            CheckBlockValid();
            DiagnosisDataSeq.RefreshData();
            return true;
        }

        /// <summary>
        /// 通信タイムアウトを既定値に戻します。
        /// </summary>
        public void SetDefaultTimeout()
        {
            bool ret = false;
            // The lambda's result is also captured in ret, which is logged once more after
            // Skin.Log returns.
            Skin.Log(Name, "SetDefaultTimeout", () =>
            {
                ret = Focas1.cnc_setdefaulttimeout(Hndl) == Focas1.focas_ret.EW_OK.ToShort();
                AddLog($"{"cnc_setdefaulttimeout"} Ret={ret}");
                return ret;
            });
            AddLog($"{nameof(SetDefaultTimeout)} Ret={ret}");
        }

        /// <summary>
        /// マクロ変数に整数値を書き込みます。
        /// </summary>
        public bool SetMacroValue(int value, int no)
        {
            return SetMacroValue(value.ToDbl(), no, 0);
        }

        /// <summary>
        /// マクロ変数に小数点位置を指定して値を書き込みます。
        /// </summary>
        public bool SetMacroValue(double value, int no, short dec)
        {
            if (!IsConnect) return true;

            if (CanUseDll)
            {
                // The value is scaled to an integer with the given decimals, so 1.25 with dec 3 is
                // sent as 1250; extra digits are cut off, with 1.2345 giving 1234. Doing the
                // product in decimal keeps 1.15 × 100 from coming out as 114.
                int res = (int)((decimal)value * (decimal)Math.Pow(10, dec));

                if (!Retry(
                        () => Focas1.cnc_wrmacro(Hndl, no.ToShort(), 10, res, dec),
                        "SetMacroValue"))
                {
                    return false;
                }
            }

            // Without the DLL nothing is written, but the value is logged and true is returned, as
            // if the write had succeeded.
            AddDetailLog(ResStr(28).FormatStr(no, value, dec));
            return true;
        }

        /// <summary>
        /// 使用するパスを設定します。
        /// </summary>
        /// <param name="num"></param>
        public bool SetPath(short num)
        {
            if (!IsConnect) return true;

            // SystemNum is updated even without the DLL; with it, a failed switch goes to
            // Program.ThrowException before the update.
            if (CanUseDll && !Retry(() => Focas1.cnc_setpath(Hndl, num), out short _, "SetPath"))
            {
                Program.ThrowException();
            }

            SystemNum = num;
            AddLog($"cnc_setpath setNum={num}");
            return true;
        }

        /// <summary>
        /// 設定したプログラムの書き込みを行います。
        /// </summary>
        /// <param name="prg"></param>
        /// <param name="isBusy">Busy中だった場合はtrueになる</param>
        public bool SetPrg(string prg, out bool isBusy)
        {
            short ret;
            isBusy = false;

            if (!IsConnect) return true;

            Program.AddLog("cnc_dwnstart3");
            // The returned code is checked for specific values before the overall Retry result, so
            // data and busy replies end early.
            bool isSkin = Retry(() => Focas1.cnc_dwnstart3(Hndl, 0), out ret, "SetPrg"); //転送開始
            // EW_DATA at start returns true without sending anything and without calling
            // cnc_dwnend3, since the try/finally below is never entered.
            if (ret == Focas1.focas_ret.EW_DATA.ToShort())
            {
                return true; //1296  PMCがひっかけてない
            }

            // Busy is not an error: the caller gets true with isBusy set and may try again later.
            if (ret == Focas1.focas_ret.EW_BUSY.ToShort())
            {
                isBusy = true;
                return true; //Busyだたら抜ける
            }

            if (!isSkin)
            {
                Program.ThrowException();
            }

            try
            {
                // Lengths are counted in SJis-encoded bytes, not characters, because the bytes are
                // what the CNC receives.
                int sendPrgLen = SJis.Encoding.GetByteCount(prg);
                int sendedLen = 0;

                byte[] sendPrg = SJis.Encoding.GetBytes(prg);

                // The loop sends until every byte is accepted, and stops once a reply other than
                // success or code 10 has returned from inside the loop.
                do
                {
                    Program.AddLog("cnc_download3");
                    var sendCount = sendPrg.Length;

                    if (CanUseDll)
                    {
                        if (!Retry(() =>
                        {
                            // sendCount goes in as the bytes offered and comes back as the bytes
                            // the CNC accepted, which may be fewer.
                            ret = Focas1.cnc_download3(Hndl, ref sendCount, sendPrg);
                            return Focas1.focas_ret.EW_OK.ToShort();
                        }, "SetPrg"))
                        {
                            Program.ThrowException();
                        }
                    }
                    else
                    {
                        sendedLen = sendPrgLen;
                        ret = Focas1.focas_ret.EW_OK.ToShort();
                    }

                    // A return code of 10 waits 50 ms and tries again with the same bytes.
                    if (ret == 10)
                    {
                        Thread.Sleep(50);
                        continue;
                    }
                    else if (ret == Focas1.focas_ret.EW_DATA.ToShort()) //プログラム異常
                    {
                        // For a data error the detailed code picks the message: codes 1 to 5 each
                        // have a resource string, and any other code gives an empty message.
                        if (!GetDetErr(out short detErr, out _))
                        {
                            Program.SetErr("cnc_download3 EW_DATA UnknownErr");
                        }
                        else
                        {
                            string msg = "";
                            if (detErr == 1)
                            {
                                msg = ResStr(29);
                            }
                            else if (detErr == 2)
                            {
                                msg = ResStr(30);
                            }
                            else if (detErr == 3)
                            {
                                msg = ResStr(31);
                            }
                            else if (detErr == 4)
                            {
                                msg = ResStr(32);
                            }
                            else if (detErr == 5)
                            {
                                msg = ResStr(33);
                            }

                            Program.SetErr("cnc_download3 EW_DATA {0}".FormatStr(msg));
                        }
                        return false;
                    }
                    else if (ret == Focas1.focas_ret.EW_OK.ToShort())
                    {
                        // Accepted bytes are removed from the front: if 600 of a 1000-byte program
                        // are accepted, the next pass offers the remaining 400.
                        sendedLen += sendCount;
                        List<byte> workSendPrgList = sendPrg.ToList();
                        workSendPrgList.RemoveRange(0, sendCount);
                        sendPrg = workSendPrgList.ToArray();
                    }
                    else
                    {
                        Program.SetErr("cnc_download3 ret={0}".FormatStr(ret));
                        return false;
                    }
                    Program.AddLog("cnc_download3 SentCount={0}".FormatStr(sendedLen));
                } while ((sendPrgLen - sendedLen >= 1) &&
                          (ret == Focas1.focas_ret.EW_OK.ToShort() || ret == 10)); //Continueだったら繰り返し
            }
            finally
            {
                // Once the transfer has started, cnc_dwnend3 runs on every exit from the try,
                // including error returns and exceptions.
                Program.AddLog("cnc_dwnend3");
                Retry(() => Focas1.cnc_dwnend3(Hndl), "SetPrg"); //転送終了
            }

            return true;
        }

        /// <summary>
        /// 通信タイムアウトを変更します。
        /// </summary>
        public void SetTimeout()
        {
            bool ret = false;
            Skin.Log(Name, "SetTimeout", () =>
            {
                ret = Focas1.cnc_settimeout(Hndl, 3) == Focas1.focas_ret.EW_OK.ToShort();
                AddLog($"{"cnc_settimeout"} Ret={ret}");
                return ret;
            });
            AddLog($"{nameof(SetTimeout)} Ret={ret}");
        }

        /// <summary>
        /// 一連の動作を通信タイムアウトを変更して行います。
        /// </summary>
        /// <param name="func">実行したい動作</param>
        /// <returns></returns>
        public bool TimeoutChangeSkin(System.Func<bool> func)
        {
            // The finally block restores the default timeout even when func throws or returns
            // false.
            try
            {
                SetTimeout();
                return func.Invoke();
            }
            finally
            {
                SetDefaultTimeout();
            }
        }

        /// <summary>
        /// Upstartを利用するかどうかを取得します。
        /// </summary>
        public bool Upstart4Enabled => (Info.CncType.Is3x || Info.CncType.Is0i)
                                       && !DisableUpstart4
                                       && !Config.ConnectionType.IsHSSB();

        /// <summary>
        /// 詳細ログを追加します。
        /// </summary>
        /// <param name="msg"></param>
        private void AddDetailLog(string msg)
        {
            Program.AddDetailLog(Name, msg);
        }

        /// <summary>
        /// ログを追加します。
        /// </summary>
        /// <param name="msg"></param>
        private void AddLog(string msg)
        {
            Program.AddLog(Name, msg);
        }

        /// <summary>
        /// 軸番号から格納している添字を取得します。
        /// </summary>
        /// <param name="type">軸情報</param>
        /// <returns></returns>
        private int AxisToIndex(McAxisType type)
        {
            return AxisIndexes[type];
        }

        /// <summary>
        /// Unpacks count consecutive ODBPDFADIR2 records from a raw byte buffer, copying each
        /// record's slice into unmanaged memory and marshalling it back into a structure.
        /// </summary>
        private static List<Focas1.ODBPDFADIR2> ByteToDir(byte[] bytes, int count)
        {
            var result = new List<Focas1.ODBPDFADIR2>();
            int size = Marshal.SizeOf(new Focas1.ODBPDFADIR2());

            for (var i = 0; i < count; i++)
            {
                // Record i starts at i × size; bytes must hold at least count × size bytes, or
                // Marshal.Copy throws.
                IntPtr buffer = Marshal.AllocHGlobal(size);
                Marshal.Copy(bytes, i * size, buffer, size);
                result.Add((Focas1.ODBPDFADIR2)Marshal.PtrToStructure(buffer, typeof(Focas1.ODBPDFADIR2)));
                Marshal.FreeHGlobal(buffer);
            }

            return result;
        }

        #endregion
    }
}
