/*
 * Holds the connection state, axis tables and debug settings for one FANUC CNC link, and
 * implements closing the link, deleting a program, listing files, and reading axis load meters,
 * absolute positions and the current block number. Every CNC call shares the library handle in
 * Hndl. Close, DeletePrg and the read methods all return true with default results when the link
 * is not connected. The axis methods go through three per-axis tables: enabled flags, raw array
 * indexes and scaling coefficients, and they skip any disabled axis. When Debug is set or the DLL
 * cannot be used, synthetic values replace the load-meter or position data.
 */
using EvlaTix.KMLL;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.SqlServerModel;
using EvlaTix.FanucLib;
using EvlaTix.KML;
using EvlaTix.KMLib;
using EvlaTix.KMLib.FanucOpeHistoryFuncs;
using EvlaTix.KMLib.Mc;
using EvlaTix.KML.Configs;
using EvlaTix.NcLib;

namespace EvlaTix.KML.Machine.Focas
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public partial class FocasEx : IFocasEx
    {
        public const int InvalidPrgNo = -1;

        private const int PmcTotalErrNum = 150;

        private const int DefaultTimeOut = 2;

        /// <summary>
        /// Library handle passed to every Focas1 call in this class. 0xFFFF means no handle is
        /// held: Close frees the handle only when it differs from this value, then sets it back.
        /// </summary>
        protected ushort Hndl = 0xFFFF;

        /// <summary>
        /// When set, GetAxisLoadmeter replaces the meter data returned by the CNC with random or
        /// fixed test values.
        /// </summary>
        protected bool Debug;

        private const string DebugActptPath = @"//CNC_MEM/USER/PATH16/";

        private IHistoryDebugContext HistoryDebug;

        private bool _isConnect;

        public McAddInfo AddinfoForDebug { get; }

        public int AlarmNo { get; }

        /// <summary>
        /// Divisor that turns raw absolute-position counts into axis values in GetAxisValues2. The
        /// constructor sets it to 0 for every axis, so an enabled axis needs a nonzero coefficient
        /// before positions are read. Otherwise the double division gives infinity or NaN rather
        /// than throwing.
        /// </summary>
        private Dictionary<McAxisType, double> AxisCoes { get; }

        /// <summary>
        /// Starts false for every axis. The load-meter and position loops skip disabled axes, which
        /// keep their initial 0.
        /// </summary>
        private Dictionary<McAxisType, bool> AxisEnableds { get; }

        /// <summary>
        /// Seeded from AxisToDefaultIndex for every axis type, so looking up any type from
        /// GetAllWithABC never misses a key.
        /// </summary>
        private Dictionary<McAxisType, int> AxisIndexes { get; }

        public Dictionary<McAxisType, NcCommandMultiplyInfo>
            NcCommandMultiplyInfos
        { get; set; } =
            new Dictionary<McAxisType, NcCommandMultiplyInfo>();

        private Dictionary<string, int> RandamAxisValues { get; } = new Dictionary<string, int>();

        private DateTime BefoCheckBlockValidTime { get; set; }

        public McStrokeValues Strokes { get; set; } = new McStrokeValues();

        public CncType CncTypeForDebug { get; }

        private int CurrentMainPgNo { get; set; }

        private int CurrentPgNo { get; set; }

        public DebugPrg DebugPrg { get; }

        public Dictionary<McVarAdrs, double> DebugAircutValue { get; }

        public bool DebugCncAlmEmpty { get; set; }

        public int DebugEqualizeStartVer { get; set; }

        public int DebugEqualizeVerCount { get; set; }

        public bool DebugFeedIsMin { get; set; }

        public bool DebugG90On { get; set; }

        public int DebugMainPrgName { get; set; }

        public int DebugSeqNo { get; set; }

        public bool DebugNotGetPrgEnabled { get; set; }

        public int DebugPrgName { get; set; }

        public bool DisableMainAxisOverride { get; private set; }

        private bool DisableUpstart4 { get; set; }

        public bool DoGetGcodeType { get; set; }

        public bool DoGetNowPrgCode { get; set; }
        public bool EnableCuttingCondPrg { get; set; }

        public bool DebugPmcValueNotRandom { get; set; }

        public double DebugPmcValue { get; set; }

        private GCodeList GCodes { get; }

        public GCodeType GCodeTypeForDebug { get; }

        public FocasInfo Info { get; }

        public bool IsBusyForDebug { get; set; }

        public bool IsConnectForDebug { get; set; }

        private string MainFullPath { get; set; }

        private int MaxAxis { get; set; }

        public int MotionRaw { get; private set; }

        public MtType MtTypeForDebug { get; }

        private int OpenThreadId { get; set; }

        public int PathNo { get; set; }

        public int DataTargetPathNo { get; set; }

        public Dictionary<int, string> PgNoPathPair { get; set; }

        /// <summary>
        /// Records the block-reading mode GetBlockNo last selected. It is stored before the read
        /// runs, so it changes even when the read fails.
        /// </summary>
        public int PrgBlockProcess { get; private set; }

        public int RunStateRaw { get; private set; }

        /// <summary>
        /// Only updated when GetBlockNo reads by sequence number and that read succeeds.
        /// </summary>
        public int SeqNum { get; private set; }

        public int SystemNum { get; set; }

        private double ToolOffsetCoefficient { get; set; }

        private static MsgBox WarningMsgBox { get; set; }

        public static FanucConfig Config
        {
            // Null when Program.Logger or its Config is null. The constructor dereferences it
            // directly, so the logger configuration must be loaded before any instance is created.
            get { return Program.Logger?.Config?.Fanuc; }
        }

        private bool PowerWarningShown { get; set; }

        private bool ResistanceWarningShown { get; set; }

        private DiagnosisDataSeq DiagnosisDataSeq { get; set; }

        private List<int> LoggerToolNos { get; set; } = new List<int>();

        private FanucToolManageSeq ToolManageSeq { get; set; } = new FanucToolManageSeq();

        private JtektToolMngFunc JtektToolMngFunc { get; set; } = new JtektToolMngFunc();

        public DateTime BefoToolLifeUpdateTime { get; set; }

        private double FeedSpeedRate { get; set; } = 1.0;

        public string PdfRdactptDirPath30i
        {
            get
            {
                // An empty full path gives an empty directory. Otherwise the text before the last
                // occurrence of the file name is returned: "//CNC_MEM/USER/PATH1/O100" gives file
                // name "O100" and directory "//CNC_MEM/USER/PATH1/".
                if (PdfRdactptPath30i.IsNullOrEmpty())
                {
                    return "";
                }
                else
                {
                    var fileName = Path.GetFileName(PdfRdactptPath30i);
                    // Ordinal LastIndexOf takes the final occurrence, so a file name that also
                    // appears earlier in the path does not cut the prefix short.
                    var index = PdfRdactptPath30i.LastIndexOf(fileName, StringComparison.Ordinal);
                    return PdfRdactptPath30i.Substring(0, index);
                }
            }
        }

        public List<double> ModalGCode { get; set; } = new List<double>();

        public Dictionary<string, float> AddAxisAbsolute { get; set; } = new Dictionary<string, float>();

        private NcMinimumUnitBitsInfo MinUnitBitsInfo { get; set; } = new NcMinimumUnitBitsInfo();

        public List<byte> MainAxisSystemByteValues { get; set; } = new List<byte>();

        public List<byte> FeedAxisSystemByteValues { get; set; } = new List<byte>();

        public string RdactptPrgName { get; set; } = "";

        public string PdfRdactptPath30i { get; set; } = "";

        public string AddName { get; set; } = "";

        public int ModalH { get; set; } = -1;

        public int ModalD { get; set; } = -1;

        public Dictionary<int, int> AtcPrgSet { get; private set; } =
            new Dictionary<int, int>();

        public Dictionary<int, int> AtcPrgRangeSet { get; private set; } =
            new Dictionary<int, int>();

        public Dictionary<int, double> AddAxisCoes { get; set; } = new Dictionary<int, double>();

        private RecordCaptureInfo CapturedRecord { get; set; } = new RecordCaptureInfo();

        private FanucUserOpSpanInfo PrevUserOpInfo { get; set; } = new FanucUserOpSpanInfo();


        /// <summary>
        /// Builds every axis table keyed by all axis types, including A, B and C, so later lookups
        /// cannot miss a key. It then sets the connection, debug and Info defaults. The constructor
        /// needs Program.Logger with its Config, McInfo and Fanuc sections already loaded.
        /// </summary>
        public FocasEx()
        {
            DebugPrg = new DebugPrg(this);
            DoGetGcodeType = false;
            DoGetNowPrgCode = false;
            AxisCoes = new Dictionary<McAxisType, double>();
            AxisCoes.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);
            AxisIndexes = new Dictionary<McAxisType, int>();
            // Each default index comes from AxisToDefaultIndex. That method reads the machine type
            // from the logger configuration, so the machine type must already be configured at
            // this point.
            AxisIndexes.Initialize(McAxisTypeMixIn.GetAllWithABC(), AxisToDefaultIndex);
            AxisEnableds = new Dictionary<McAxisType, bool>();
            AxisEnableds.Initialize(McAxisTypeMixIn.GetAllWithABC(), false);
            GCodes = new GCodeList();
            _isConnect = false;
            IsConnectForDebug = true;
            Info = new FocasInfo
            {
                CncType = CncType.S31,
                MtType = MtType.Machining,
                Addinfo = default(McAddInfo)
            };
            IsBusyForDebug = false;
            // The debug CNC and machine types are parsed from configuration strings once, at
            // construction.
            CncTypeForDebug = CncTypeMixIn.FromStr(Config.DebugCncTypeStr);
            MtTypeForDebug = MtTypeMixin.StrToMtType(Config.DebugMtTypeStr);
            AddinfoForDebug = new McAddInfo(1539);
            Info.GCodeType = GCodeType.EIA;
            GCodeTypeForDebug = GCodeType.A;
            DebugAircutValue = new Dictionary<McVarAdrs, double>();
            DebugAircutValue.Initialize(McVarAdrsMixIn.GetAll(), 0);
            RunStateRaw = 0;
            MotionRaw = 0;
            PrgBlockProcess = 0;
            SeqNum = 0;
            AlarmNo = 0;
            EnableCuttingCondPrg = false;
            DisableMainAxisOverride = false;
            Info.SpindleNames = new Dictionary<int, string>();
            Info.SpindleCharaNos = new Dictionary<int, int>();
            DebugFeedIsMin = true;
            Info.AddAxisIndexNamePairs = new SortedList<int, string>();
            DebugEqualizeVerCount = 0;
            PathNo = 0;
            // Starts equal to PathNo. It can be changed separately afterwards, and
            // GetAxisLoadmeter uses it to pick the debug settings for a path.
            DataTargetPathNo = PathNo;
            PgNoPathPair = new Dictionary<int, string>();
            DisableUpstart4 = false;

            DebugMainPrgName = -1;
            DebugPrgName = -1;
            DebugCncAlmEmpty = false;
            Info.EnableToolManage = false;
            // Created last and given this instance, so Info and the axis tables are already set up
            // when it is constructed.
            DiagnosisDataSeq = new DiagnosisDataSeq(this);
        }

        /// <summary>
        /// 対象機種の加工プログラム行検出ファンクションが2系以降かどうか
        /// </summary>
        private bool NowGCodes2Support
        {
            // True for a 15-series CNC, for any 3x series, and for a 0-series CNC whose add-info
            // reports model D. All other types return false.
            get
            {
                if (Info.CncType.Equals(CncType.S15))
                {
                    return true;
                }

                if (Info.CncType.Is3x)
                {
                    return true;
                }

                if (Info.CncType.Equals(CncType.S0) && Info.Addinfo.IsModelLatD)
                {
                    return true;
                }

                return false;
            }
        }


        public List<double> OverrideDisenableGs
        {
            // Returns a new list on each call, so callers can change it without affecting others.
            // Machining machines get 84, 74 and 33; any other machine type gets 84, 88, 32, 92 and
            // 76.
            get
            {
                if (MtTypeMixin.IsMachining(Info.MtType))
                {
                    return new List<double>()
                    {
                        84,
                        74,
                        33
                    };
                }

                return new List<double>()
                {
                    84,
                    88,
                    32,
                    92,
                    76
                };
            }
        }

        /// <summary>
        /// '31iから200iB系で「トルクスキップ機能」をサポートしているかどうか
        /// </summary>
        public bool TorqueByFuncSupport
        {
            // Reports exactly the same thing as Info.CncType.Is3x.
            get { return Info.CncType.Is3x; }
        }

        /// <summary>
        /// Read fresh on every access with no null check, so a missing logger configuration throws
        /// here.
        /// </summary>
        private MachineInfo McInfo => Program.Logger.Config.McInfo;

        #region 軸名⇔インデックス名

        public int AxisToDefaultIndex(McAxisType type)
        {
            // Maps an axis to its default slot in the CNC data arrays. On a lathe, Y maps to 3 and
            // Z to 1; on other machine types, Y maps to 1 and Z to 2. X, the rotary axes and any
            // other type map to 0.
            switch (type)
            {
                case McAxisType.X:
                    {
                        return 0;
                    }
                case McAxisType.Y:
                    {
                        // Lathe and LatheFor3X are treated alike here and in the Z case below.
                        if (McInfo.GetMtType().EqualsAny(MtType.Lathe, MtType.LatheFor3X))
                        {
                            return 3;
                        }
                        else
                        {
                            return 1;
                        }
                    }
                case McAxisType.Z:
                    {
                        if (McInfo.GetMtType().EqualsAny(MtType.Lathe, MtType.LatheFor3X))
                        {
                            return 1;
                        }
                        else
                        {
                            return 2;
                        }
                    }
                // B, C and A all default to slot 0, the same as X, until AxisIndexes is set to
                // other values.
                case McAxisType.B:
                    {
                        return 0;
                    }
                case McAxisType.C:
                    {
                        return 0;
                    }
                case McAxisType.A:
                    {
                        return 0;
                    }
                default:
                    {
                        return 0;
                    }
            }
        }

        #endregion

        #region リンク関連

        /// <summary>リンクを切る</summary>
        public bool Close()
        {
            // Closing an unconnected link succeeds at once and writes no log entry.
            if (IsConnect.Not())
            {
                return true;
            }

            AddLog("Close");

            if (Hndl != 0xFFFF)
            {
                short ret;
                // The && short-circuits: when the DLL cannot be used, no free call is made and the
                // handle is simply reset.
                if (CanUseDll && Retry(() => Focas1.cnc_freelibhndl(Hndl), out ret,
                        nameof(Focas1.cnc_freelibhndl), 1, addLog: false).Not())
                {
                    // On failure the handle and connection flag are left unchanged, so a later
                    // Close can try to free the handle again.
                    return false;
                }

                Hndl = 0xFFFF;
            }

            // The link is marked closed only after the handle has been released or skipped.
            IsConnect = false;

            return true;
        }

        #endregion

        #region プログラム

        /// <summary>
        /// Deletes a program on the CNC. Config.PrgNoIs8Digit chooses between the standard call and
        /// the o8 call. The prgNum parameter is a short, so callers can pass numbers up to 32767
        /// only.
        /// </summary>
        public bool DeletePrg(short prgNum)
        {
            if (IsConnect.Not())
            {
                return true;
            }

            if (Config.PrgNoIs8Digit.Not())
            {
                // The return code is written to the program log after Retry finishes, whatever its
                // result.
                Retry(() => Focas1.cnc_delete(Hndl, prgNum), out var ret, nameof(Focas1.cnc_delete), 2,
                    addLog: false);
                Program.AddLog(
                    StringMixIn.FormatStr(@"cnc_delete prgNo={0} ret={1}", prgNum, ret),
                    addDatetime: false);
            }
            else
            {
                Retry(() => Focas1.cnc_deleteo8(Hndl, prgNum), out var ret, nameof(Focas1.cnc_deleteo8), 2,
                    addLog: false);
                Program.AddLog(
                    StringMixIn.FormatStr(@"cnc_deleteo8 prgNo={0} ret={1}", prgNum, ret),
                    addDatetime: false);
            }

            // Returns true whether or not the delete call succeeded. The outcome can only be seen
            // in the log line written above.
            return true;
        }

        #endregion

        #region 制御

        /// <summary>
        /// Lists the files on the CNC drive reported by ReadCncDrive. The result is empty and true
        /// when the link is not connected or no drive name comes back.
        /// </summary>
        public bool GetAllCncFile(out List<string> fileNames)
        {
            fileNames = new List<string>();
            if (IsConnect.Not())
            {
                return true;
            }

            string drive;
            ReadCncDrive(out drive);

            // An empty or null drive name stops the listing here instead of building a root path
            // such as "///".
            if (drive.IsNullOrEmpty())
            {
                return true;
            }

            // Only the file list from ReadAllFiles is kept, copied into a new list; the first out
            // value is discarded.
            ReadAllFiles($"//{drive}/", out var _, out var files);
            fileNames = new List<string>(files);

            return true;
        }

        /// <summary>
        /// 軸負荷メータを取得する
        /// </summary>
        public bool GetAxisLoadmeter(out Dictionary<McAxisType, float> loadMeter,
            out Dictionary<string, float> addAxisValues)
        {
            // Every axis type gets a 0 entry up front, so disabled axes and early returns still
            // give the caller a complete dictionary.
            loadMeter = new Dictionary<McAxisType, float>();
            loadMeter.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);
            addAxisValues = new Dictionary<string, float>();

            try
            {
                if (IsConnect.Not())
                {
                    return true;
                }

                // 軸数を受け取る
                short axis = 8;

                // The count variable just above is passed by ref: it tells the call that up to 8
                // entries fit, and the CNC writes back how many it filled. That returned count
                // bounds the logging loop below.
                var loadMeterOdb = new Focas1.ODBSVLOAD();

                if (Retry(() => Focas1.cnc_rdsvmeter(Hndl, ref axis, loadMeterOdb), out var ret,
                        nameof(GetAxisLoadmeter), 5, addLog: false).Not())
                {
                    return false;
                }

                // The debug override runs after a successful CNC read and replaces its data.
                if (Debug)
                {
                    if (Program.Logger.GetNcPathDebug(DataTargetPathNo).LoadmeterIsRandom)
                    {
                        // Random mode sets all eight entries, whatever count the CNC returned, to
                        // 0 to 100000 with 3 decimals, which scales to 0 to 100.
                        loadMeterOdb[0].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[0].dec = 3;
                        loadMeterOdb[1].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[1].dec = 3;
                        loadMeterOdb[2].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[2].dec = 3;
                        loadMeterOdb[3].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[3].dec = 3;
                        loadMeterOdb[4].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[4].dec = 3;
                        loadMeterOdb[5].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[5].dec = 3;
                        loadMeterOdb[6].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[6].dec = 3;
                        loadMeterOdb[7].data = Utils.GetRandom(0, 100 * 1000);
                        loadMeterOdb[7].dec = 3;
                    }
                    else
                    {
                        // Fixed mode gives entry c the value (c+1)*10000 with 3 decimals, so the
                        // scaled loads read 10, 20, 30 and so on.
                        for (var c = 0; c < axis; c++)
                        {
                            loadMeterOdb[c].data = (c + 1) * 10 * 1000;
                            loadMeterOdb[c].dec = 3;
                        }
                    }
                }

                // The keys are copied with ToList so that entries can be assigned inside the loop
                // without invalidating the enumeration.
                foreach (var type in loadMeter.Keys.ToList())
                {
                    if (AxisEnableds[type].Not())
                    {
                        continue;
                    }

                    // Each raw value is divided by 10 to the power of its dec field: data 45000
                    // with dec 3 gives 45.0.
                    var d = Math.Pow(10, loadMeterOdb[AxisToIndex(type)].dec);
                    loadMeter[type] = (loadMeterOdb[AxisToIndex(type)].data / d).ToFloat();
                }

                var addInfo = "cnc_rdsvmeter ";

                // One pass both builds the detail log line and collects additional-axis loads. An
                // index found in Info.AddAxisIndexNamePairs is stored under its configured name,
                // scaled the same way as the main axes.
                for (var c = 0; c < axis; c++)
                {
                    addInfo +=
                        StringMixIn.FormatStr("loadmeter{3}={0},{1},{2},{4}", loadMeterOdb[c].data,
                            loadMeterOdb[c].dec, SJis.Encoding.GetString(new[] { loadMeterOdb[c].name }), c,
                            SJis.Encoding.GetString(new[] { loadMeterOdb[c].suff1 }));

                    if (Info.AddAxisIndexNamePairs.ContainsKey(c))
                    {
                        var d = Math.Pow(10, loadMeterOdb[c].dec);
                        addAxisValues.Add(Info.AddAxisIndexNamePairs[c],
                            (loadMeterOdb[c].data / d).ToFloat());
                    }
                }

                AddDetailLog(addInfo);
                return true;
            }
            catch (Exception e)
            {
                // Any exception, including a lookup failure for an axis index, is reported through
                // Program.SetErr and turns into a false result.
                Program.SetErr(e);
                return false;
            }
        }

        /// <summary>
        /// 軸の絶対座標を取得する
        /// </summary>
        public bool GetAxisValues2(out Dictionary<McAxisType, double> values)
        {
            // Every axis type starts at 0, so disabled axes and the unconnected case return zeros.
            values = new Dictionary<McAxisType, double>();
            values.Initialize(McAxisTypeMixIn.GetAllWithABC(), 0);

            if (IsConnect.Not())
            {
                return true;
            }

            var axis = new Focas1.ODBAXIS();
            // The marshalled size of the ODBAXIS struct is passed as the buffer length for the
            // call.
            var axisSize = Marshal.SizeOf(axis).ToShort();

            if (CanUseDll)
            {
                // The axis argument is -1, and the loop below then reads the slot of every enabled
                // axis.
                if (Retry(() => Focas1.cnc_absolute2(Hndl, -1, axisSize, axis), out var ret,
                        nameof(GetAxisValues2), 5, addLog: false).Not())
                {
                    return false;
                }
            }
            else
            {
                // Without the DLL, eight random raw positions between -1000000 and 1000000 are
                // generated. Enabled rotary axes then take one of the raw values 0, 30000, 60000
                // or 90000.
                axis.data = new int[8];
                axis.data.Initialize(_ => Utils.GetRandom(-1000 * 1000, 1000 * 1000));

                if (AxisEnableds[McAxisType.B])
                {
                    var useValues = new[] { 0, 30 * 1000, 60 * 1000, 90 * 1000 };
                    axis.data[AxisToIndex(McAxisType.B)] =
                        useValues[Utils.GetRandom(0, useValues.Length - 1)];
                }

                if (AxisEnableds[McAxisType.C])
                {
                    var useValues = new[] { 0, 30 * 1000, 60 * 1000, 90 * 1000 };
                    axis.data[AxisToIndex(McAxisType.C)] =
                        useValues[Utils.GetRandom(0, useValues.Length - 1)];
                }

                if (AxisEnableds[McAxisType.A])
                {
                    var useValues = new[] { 0, 30 * 1000, 60 * 1000, 90 * 1000 };
                    axis.data[AxisToIndex(McAxisType.A)] =
                        useValues[Utils.GetRandom(0, useValues.Length - 1)];
                }
            }

            foreach (var type in McAxisTypeMixIn.GetAllWithABC())
            {
                if (AxisEnableds[type].Not())
                {
                    continue;
                }

                // A raw value of 30000 with a coefficient of 1000 gives 30.0. The slot comes from
                // AxisToIndex for the axis type.
                var value = axis.data[AxisToIndex(type)].ToDbl() / AxisCoes[type];
                values[type] = value;
            }

            // The detail log records the scaled values, in dictionary order, including zeros for
            // disabled axes.
            AddDetailLog(StringMixIn.FormatStr("cnc_absolute2 values={0}",
                values.JoinStr(@",")));
            return true;
        }

        #endregion

        #region ワーク通過情報

        /// <summary>プログラムブロック情報を取得する</summary>
        /// <param name="prgBlockNo">取得したブロック番号</param>
        /// <param name="prgCode">プログラムコード</param>
        public bool GetBlockNo(out int prgBlockNo, McPrgCode prgCode)
        {
            // Picks how the current block number is read, stores that mode in PrgBlockProcess,
            // then reads the number by it. The result stays -1 when the link is not connected.
            prgBlockNo = -1;
            if (IsConnect.Not())
            {
                return true;
            }

            int prgBlockProcess = 0;

            // The automatic choice is built in steps, and each later rule overrides the earlier
            // ones. The 3x series gives 1 for model B and 2 otherwise, 0-series model D gives 1,
            // 15-series gives 2, and an HSSB connection forces 2. Any other case stays at 0.
            if (Info.CncType.Is3x)
            {
                prgBlockProcess = Info.Addinfo.IsModelLatB ? 1 : 2;
            }

            if (Info.CncType.EqualsAny(CncType.S0) && Info.Addinfo.IsModelLatD)
            {
                prgBlockProcess = 1;
            }

            if (Info.CncType.EqualsAny(CncType.S15))
            {
                prgBlockProcess = 2;
            }

            if (Config.ConnectionType.IsHSSB())
            {
                prgBlockProcess = 2;
            }

            // The configured process type can override the automatic choice. BlockNum gives 1 on
            // 3x and 0 elsewhere, SequenceNum gives 2, and Auto keeps the value worked out above.
            switch (Program.Logger.Config.Mc.BlockProcessType)
            {
                case BlockNoProcessType.BlockNum:
                    prgBlockProcess = Info.CncType.Is3x ? 1 : 0;
                    break;
                case BlockNoProcessType.SequenceNum:
                    prgBlockProcess = 2;
                    break;
                case BlockNoProcessType.Auto:
                    break;
                default:
                    // An undefined enum value throws instead of returning false.
                    throw new ArgumentOutOfRangeException();
            }

            // Takes precedence over everything above. For example, a 3x model B on HSSB with Auto
            // would be 2, but becomes 1 when S30ABlockValid is set.
            if (Info.S30ABlockValid)
            {
                prgBlockProcess = 1;
            }

            PrgBlockProcess = prgBlockProcess;

            // Mode 0 takes the block number from the current-program info and discards the program
            // number.
            if (prgBlockProcess == 0)
            {
                int a;
                return GetNowPrgInfo(out a, out prgBlockNo);
            }

            if (prgBlockProcess == 1)
            {
                return GetNowBlockInfo(out prgBlockNo);
            }

            // Mode 2 reads the sequence number, keeps it in SeqNum, and lets prgCode translate it
            // into a block number.
            if (prgBlockProcess == 2)
            {
                int seq;
                if (GetNowSeqNo(out seq).Not())
                {
                    return false;
                }

                SeqNum = seq;
                prgBlockNo = prgCode.GetBlockNo(seq);
                return true;
            }

            if (prgBlockProcess == 3)
            {
                int a;
                return GetNowPrgInfoHSSB(out a, out prgBlockNo);
            }

            // Any mode value not handled above is reported as an application error and returns
            // false.
            Program.SetErr(Ralvero.Common.Data.Exceptions.Application());
            return false;
        }

        #endregion

        /// <summary>
        /// Null until ResetAlmAbnormalityInfo runs, because this auto-property has no initializer.
        /// </summary>
        public List<bool> PmcAlmIsAbnormality { get; set; }

        public List<bool>CncAlmIsAbnormality { get; set; }

        public bool IgnoreOpenCheck { get; set; }

        /// <summary>
        /// Replaces both alarm flag lists with new empty lists instead of clearing them, so lists a
        /// caller still holds keep their old contents.
        /// </summary>
        public void ResetAlmAbnormalityInfo()
        {
            CncAlmIsAbnormality = new List<bool>();
            PmcAlmIsAbnormality = new List<bool>();
        }
    }
}
