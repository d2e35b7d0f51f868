/*
 * Adapts a FANUC controller, reached through an IFocasEx connection, to the NcLibBase machine
 * interface, mostly by passing calls through to Focas and reshaping the results. Several methods
 * leave data in fields for later ones: GetNowGCodes stores the G codes GetWorkOffset searches,
 * ReadAxisLoadmeter fills the values ReadAddAxisValues reports, RefreshData updates the power
 * readings and the work ID, and ReadLoad stores the torques and loads CalcCutTorque turns into cut
 * torque on NcPath. Those methods have to be called in that order. NcOpen must run before anything
 * that reads from Focas, and NcPath is set only by the two-argument constructor.
 */
using EvlaTix.KMLL;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;

using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Enums;
using EvlaTix.KML.Configs;
using EvlaTix.KML.Machine.Focas;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.NcLib;

namespace EvlaTix.FanucLib
{
    public class FanucNc : NcLibBase
    {


        private IFocasEx Focas { get; set; }
        private INcPathForFanuc NcPath { get; }
        /// <summary>
        /// Last G codes read by GetNowGCodes; GetWorkOffset searches this list, so it sees only
        /// what the most recent successful read returned.
        /// </summary>
        private List<double> GCodes { get; set; } = new List<double>();
        /// <summary>
        /// Filled as a side effect of ReadAxisLoadmeter and read by ReadAddAxisValues; it stays
        /// empty until the first load-meter read.
        /// </summary>
        private Dictionary<string, float> AddAxisValues = new Dictionary<string, float>();

        /// <summary>
        /// Per-spindle torque lists kept by ReadTorqueByFunc and ReadTorque; CalcCutTorque uses
        /// them as the per-spindle inputs for CalcMultiAxisTorques.
        /// </summary>
        private List<int> TorqueByFuncs { get; set; } = new List<int>();
        private List<int> Torques { get; set; } = new List<int>();

        /// <summary>
        /// Work ID last decoded by RefreshWorkId; it stays "" until a refresh succeeds and keeps
        /// its old value when a refresh fails or is skipped.
        /// </summary>
        private string _WorkId { get; set; } = "";

        /// <summary>
        /// Leaves Focas null until NcOpen creates one, and NcPath null for good, because NcPath is
        /// get-only; ReadLoad and CalcCutTorque need the other constructor.
        /// </summary>
        public FanucNc() { }
        public FanucNc(IFocasEx focas, INcPathForFanuc ncPath)
        {
            Focas = focas;
            NcPath = ncPath;
        }
        public override string DllGuid => "";
        /// <summary>
        /// Reports false while no Focas exists, so the methods that check it return early before
        /// NcOpen has run.
        /// </summary>
        public override bool IsConnected => Focas?.IsConnect ?? false;

        public override bool Term()
        {
            return true;
        }

        public override bool GetMaxPath(out int pathCount)
        {
            throw new NotImplementedException();
        }

        public override bool SetPathNum(int pathNum) => true;
        override protected int PathNum => Focas.DataTargetPathNo;
        public override Control ConfigCtrl()
        {
            throw new NotImplementedException();
        }
        public override void ConfigCancel()
        {
            throw new NotImplementedException();
        }

        public override void SetDebugKey(string keyName, string debugValue)
        {

        }

        public override string Name => "FANUC";
        public override string Version => Focas.Info.CncType.Str;
        private CncType CncType => Focas.Info.CncType;
        public override MtType NcType => Focas.Info.MtType;
        public override PrgBlockType BlockType => PrgBlockType.Hankaku32;
        public override int MCodeCount => 1;
        public override int GCodeCount => 22;
        public override GCodeType GCodeType => Focas.Info.GCodeType;
        public override bool EnableModalT => true;

        public override bool ConfigToString(out string configStr)
        {
            configStr = "";
            return true;
        }

        /// <summary>
        /// absolute2 is a new dictionary built from absolute's entries, so a caller can change one
        /// without changing the other; the success flag is the one from GetMcData.
        /// </summary>
        public override bool GetAxisData(out Dictionary<McAxisType, double> absolute, out Dictionary<McAxisType, double> absolute2, out Dictionary<McAxisType, double> machine)
        {
            var res = Focas.GetMcData(out _, out _, out _, out _, out absolute, out machine);
            absolute2 = new Dictionary<McAxisType, double>(absolute);
            return res;
        }

        public override bool GetCncAlarm(out List<string> alms)
        {
            // Each read lists its alarms' abnormality anew (GetCncAlarmIsAbnormality)
            Focas.ResetAlmAbnormalityInfo();
            // Type -1: the alarms of every type
            return Focas.GetCncAlmDetails(-1, out alms);
        }

        public override List<bool> GetCncAlarmIsAbnormality()
        {
            return Focas.CncAlmIsAbnormality;
        }

        public override List<bool> GetPmcAlarmIsAbnormality()
        {
            return Focas.PmcAlmIsAbnormality;
        }

        public override bool GetModal(out int tCode, out List<int> mCode, out bool mIsNow, out double sCode, out double fCode, out int pCode)
        {
            throw new NotImplementedException();
        }

        public override bool GetNowFeedOverride(out int fOver)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// On success the parsed codes replace the GCodes field and are formatted with
        /// double.ToString, so 54.0 becomes "54" and 54.1 stays "54.1"; on failure the caller gets
        /// an empty list and the field keeps its earlier codes.
        /// </summary>
        public override bool GetNowGCodes(out List<string> gCodes)
        {
            gCodes = new List<string>();

            if (!Focas.GetNowGCodes(out var codes)) return false;

            GCodes = codes;
            gCodes = codes.ToList(x => x.ToString());

            return true;
        }

        public override bool GetNowPrgNo(out string mainPrgNo, out string prgNo)
        {
            // Reading the running programs also lets GetPrg find their files on the CNC
            var res = Focas.GetNowPrgNo(out int main, out int prg);
            // The numbers are formatted even when the read fails, so a main program 1000 gives
            // "O1000" whatever res is.
            mainPrgNo = $"O{main}";
            prgNo = $"O{prg}";
            return res;
        }

        public override bool GetPmcAlarm(out List<string> alms)
        {
            throw new NotImplementedException();
        }

        public override bool GetPmcValueAlarm(out List<string> alms)
        {
            return Focas.GetPmcValueAlmMsg(out alms);
        }

        /// <summary>
        /// offsets is null for an S15 controller, when no G54 to G59 code is active, or when the
        /// offset read fails; the method still returns true, so a missing offset shows only as
        /// null.
        /// </summary>
        public override bool GetWorkOffset(out Dictionary<McAxisType, double> offsets)
        {

            offsets = Skin.Invoke(() =>
            {
                if (CncType.Equals(CncType.S15)) return null;

                var offsetNo = 0;
                // Each i adds 54 + i to the search, so G54 gives offset number 1 and G59 gives 6;
                // when several match, the last one found wins. NearlyEquals is used because the G
                // codes are doubles such as 54.1.
                foreach (var i in 6.Times())
                {
                    if (GCodes.Any(x => x.NearlyEquals(54 + i)))
                    {
                        offsetNo = 1 + i;
                    }
                }
                if (offsetNo == 0) return null;

                offsetNo = ReplaceWorkOffsetNoByG541(offsetNo);

                if (Focas.GetWorkOffset(offsetNo.ToShort(), out var res).Not()) return null;
                return res;
            });

            return true;
        }

        /// <summary>
        /// Returns offsetNo unchanged, so GetWorkOffset reads the offset found from G54 to G59
        /// directly.
        /// </summary>
        private int ReplaceWorkOffsetNoByG541(int offsetNo)
        {
            return offsetNo;
        }

        public override bool GetPrg(out string[] prgs, string prgName)
        {
            // The program's name is its number, with or without the O ("O1000", "1000")
            return Focas.GetPrg(out prgs, prgName.TrimStart('O', 'o').ToInt(), out _, true, out _, out _);
        }

        public override bool GetPrgDate(out DateTime date, string prgName)
        {
            throw new NotImplementedException();
        }

        public override bool GetLoadMeter(out double percent)
        {
            throw new NotImplementedException();
        }

        public override bool GetSpeed(out double f, out double s, out bool fIsPerMin)
        {
            throw new NotImplementedException();
        }

        public override bool GetState(out McRunState runState, out bool isDwell, out bool isMotion, out bool isAlam, out bool isEmg)
        {
            throw new NotImplementedException();
        }

        public override bool Init()
        {
            return true;
        }

        public override bool NcClose() => Focas.Close();

        public override bool NcOpen()
        {
            // The logger hands its FocasEx in; a plug-in that PluginMng made opens one of its own
            Focas ??= new FocasEx();
            // The debug flag, IP address and port all come from the logger's machine config, so
            // that config must be loaded before opening.
            return Focas.Open(McConfig.Debug, McConfig.IpAdr, McConfig.Port);
        }

        public override bool ReadAxisLoadmeter(out Dictionary<McAxisType, float> loadMeter)
        {
            // The second out argument writes straight into the AddAxisValues field, which
            // ReadAddAxisValues later reads.
            return Focas.GetAxisLoadmeter(out loadMeter, out AddAxisValues);
        }

        /// <summary>
        /// Adds two entries for each additional axis: its load under the axis name, and its
        /// absolute position under the key built by GetTOffsetAbsolutePtKey. Dictionary.Add throws
        /// if two axes share a name.
        /// </summary>
        public override bool ReadAddAxisValues(out Dictionary<string, float> values)
        {
            values = new Dictionary<string, float>();

            foreach (var (axisIndex, axisName) in Focas.Info.AddAxisIndexNamePairs)
            {
                values.Add(axisName, AddAxisValues.ValueOrDefault(axisName));
                values.Add(GetTOffsetAbsolutePtKey(axisName), Focas.AddAxisAbsolute.ValueOrDefault(axisName));
            }

            return true;
        }

        public override bool ReadNowBlockNo(out int blockNo)
        {
            throw new NotImplementedException();
        }

        public override bool ReadNowMainAxisOverride(out int sOver)
        {
            throw new NotImplementedException();
        }



        /// <summary>
        /// Power is refreshed before the Focas data and the work ID after it, but only the Focas
        /// refresh decides the returned result.
        /// </summary>
        public override bool RefreshData()
        {
            RefreshPower();
            var res = Focas.RefreshData();
            RefreshWorkId();
            return res;
        }

        /// <summary>
        /// Reads AddrConfigNum consecutive PMC addresses from StartAddr, whose first character is
        /// the address type and whose rest is the number. With "D100" and three addresses it reads
        /// D0100, D0101 and D0102, then decodes the bytes of all the values as one ASCII work ID.
        /// </summary>
        private void RefreshWorkId()
        {
            int GetDebugPmcValue(int addrNo)
            {
                switch (Program.Logger.Config.Mc.PmcValueWorkId.Unit)
                {
                    case McAdressUnit.Bit:
                        // Bit unit: the ASCII code of the last digit, so 105 gives 53, which is
                        // '5'.
                        return Encoding.ASCII.GetBytes(addrNo.ToString().Last().ToString()).First();
                    case McAdressUnit.Byte:
                        var str = addrNo.ToString("00");
                        return BitConverter.ToInt16(Encoding.ASCII.GetBytes(str.Right(2)), 0).ToInt();
                    case McAdressUnit.Word:
                        var str2 = addrNo.ToString("0000");
                        return BitConverter.ToInt32(Encoding.ASCII.GetBytes(str2.Right(4)), 0);
                    default:
                        return 0;
                }
            }

            // The catch passes any failure to Program.SetErr, including a failed read and an
            // unknown unit; _WorkId then keeps its previous value.
            try
            {
                var workIdConfig = Program.Logger.Config.Mc.PmcValueWorkId;
                // Returning here when the feature is disabled or the CNC is not connected also
                // leaves _WorkId unchanged.
                if (workIdConfig.IsEnabled.Not()) return;
                if (IsConnected.Not()) return;
                var letter = workIdConfig.StartAddr.Mid(1).ToInt();
                var type = workIdConfig.StartAddr.Left(1);
                var resValues = new List<int>();

                for (var i = 0; i < workIdConfig.AddrConfigNum; i++)
                {
                    var add = new McAdress();
                    add.Unit = workIdConfig.Unit;
                    add.AddressNo = $"{type}{letter:0000}";
                    int val;
                    if (McConfig.Debug.Not())
                    {
                        if (Focas.GetValue(out val, add, true).Not())
                        {
                            Program.ThrowException($"RefreshWorkId Err No={add.AddressNo}");
                        }
                    }
                    else
                    {
                        val = GetDebugPmcValue(letter);
                    }
                    resValues.Add(val);
                    letter++;
                }

                // Bytes per value: one for Bit, two for Byte via ToShort, and four for Word.
                // BitConverter follows machine byte order, so on a little-endian machine a Word
                // value 0x34333231 yields the bytes of "1234".
                var nums = new List<byte>();
                switch (workIdConfig.Unit)
                {
                    case McAdressUnit.Bit:
                        nums.AddRange(resValues.Select(x => (byte)x).ToList());
                        break;
                    case McAdressUnit.Byte:
                        nums.AddRange(resValues.SelectMany(x => BitConverter.GetBytes(x.ToShort())));
                        break;
                    case McAdressUnit.Word:
                        nums.AddRange(resValues.SelectMany(BitConverter.GetBytes));
                        break;
                    default:
                        throw new ArgumentOutOfRangeException();
                }

                // Trailing NULs are dropped, so an ID shorter than the address block does not end
                // in padding.
                var resStr = Encoding.ASCII
                    .GetString(nums.ToArray())
                    .TrimEnd('\0');

                _WorkId = resStr;

                AddDeteilLog($"RefreshWorkId Id={resStr}");

            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
            }
        }

        /// <summary>
        /// Latest power readings from RefreshPower, returned by GetPower as number 1 (spindle) and
        /// number 2 (servo).
        /// </summary>
        private int SpindlePower = 0;
        private int ServoPower = 0;

        /// <summary>
        /// Does nothing when power reading is disabled, so the two fields keep their old values;
        /// the success flags of both reads are not checked.
        /// </summary>
        private void RefreshPower()
        {
            if (Config.AxisSpindlePowerEnabled.Not()) return;

            Focas.GetServoPower(out ServoPower);
            Focas.GetSpindlePower(out SpindlePower);
        }

        public override bool StringToConfig(string configStr)
        {
            return true;
        }

        public override bool GetSeqNo(out string seqNo)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Ten entries in order: a plain FANUC entry, two DMG MORI entries (CELOS and other GUI),
        /// then one entry for each of seven maker codes, all sharing Name and DllGuid.
        /// </summary>
        public override List<NcCategorizationInfo> GetNcCategorizationInfos()
        {
            return new List<NcCategorizationInfo>()
            {
                new NcCategorizationInfo(Name, DllGuid),
                new NcCategorizationInfo(Name, DllGuid)
                {
                    MakerCode = NcCategorizationInfo.DmgMoriMakerCode,
                    ControllerGuiCode = NcCategorizationInfo.CelosControllerGuiCode,
                    ControllerGuiName = NcCategorizationInfo.CelosControllerGuiName
                },
                new NcCategorizationInfo(Name, DllGuid)
                {
                    MakerCode = NcCategorizationInfo.DmgMoriMakerCode,
                    ControllerGuiName = NcCategorizationInfo.OtherControllerGuiNameForDmgMori
                },
                new NcCategorizationInfo(Name, DllGuid){MakerCode = "FANUC"},
                new NcCategorizationInfo(Name, DllGuid){MakerCode = "MAKINO"},
                new NcCategorizationInfo(Name, DllGuid){MakerCode = "MITSUBISHI-HEAVY-INDUSTRY"},
                new NcCategorizationInfo(Name, DllGuid){MakerCode = "OKUMA"},
                new NcCategorizationInfo(Name, DllGuid){MakerCode = NcCategorizationInfo.NtcMakerCode},
                new NcCategorizationInfo(Name, DllGuid){MakerCode = "MAZAK"},
                new NcCategorizationInfo(Name, DllGuid){MakerCode = "TOSHIBA"},
            };
        }
        /// <summary>
        /// A null FocasEx.Config counts as not MAPPS. MAPPS selects the first entry with the CELOS
        /// GUI code, which is the second in the list; otherwise the first entry whose code is not
        /// CELOS is used.
        /// </summary>
        public override NcCategorizationInfo GetDefaultNcCategorizationInfo()
        {
            return (FocasEx.Config?.GetPgIsMapps ?? false)
                ? GetNcCategorizationInfos().FirstOrDefault(x => x.ControllerGuiCode == NcCategorizationInfo.CelosControllerGuiCode)
                : GetNcCategorizationInfos().FirstOrDefault(x => x.ControllerGuiCode != NcCategorizationInfo.CelosControllerGuiCode);
        }

        /// <summary>
        /// Both properties are null when the logger or its config is missing; members that
        /// dereference Config or McConfig need the config loaded first.
        /// </summary>
        public static FanucConfig Config => Program.Logger?.Config?.Fanuc;
        private static EvlaTix.KML.Configs.McConfig McConfig => Program.Logger?.Config?.Mc;

        public override bool ToolManageFunctionEnabled => Config.ToolManageEnabled;
        /// <summary>
        /// ReadAxisSetting runs first so that AddAxisIndexNamePairs is current. Each additional
        /// axis gets a value entry plus a position entry keyed like ReadAddAxisValues' second key,
        /// so the two methods match by name.
        /// </summary>
        public override List<AddAxisInfo> GetAddAxisInfos()
        {

            Focas.ReadAxisSetting();

            var result = new List<AddAxisInfo>();


            foreach (var (axisIndex, axisName) in Focas.Info.AddAxisIndexNamePairs)
            {
                result.Add(new AddAxisInfo(axisName));

                result.Add(new AddAxisInfo(GetTOffsetAbsolutePtKey(axisName))
                {
                    IsAxisPt = true,
                    Names = new LanguageSet<string>(
                        ResStrJp(3) + axisName,
                        ResStrEn(3) + axisName),
                    Units = new LanguageSet<string>("mm"),
                    TrendGraphSupport = false,
                    OnlyAxisName = axisName
                });
            }


            return result;
        }
        /// <summary>
        /// For example, axis "B" gives "TOffsetAbsolutePt_B"; GetAddAxisInfos and ReadAddAxisValues
        /// both build their keys here.
        /// </summary>
        private string GetTOffsetAbsolutePtKey(string axisName)
        {
            return "TOffsetAbsolutePt_" + axisName;
        }

        /// <summary>
        /// One configured IP, or an empty list when the IP or any config link on the way is null.
        /// </summary>
        public override List<string> ConfigIps => List.New(Program.Logger?.Config?.Mc?.IpAdr).RemoveNull().ToList();

        public override bool CanCheckMcMacAddress => false;

        public override Range<int> MacroVariablesRange => Range.New(500, 999);

        public override NcMinUnitInfo GetNcMinUnitInfo()
        {
            return new NcMinUnitInfo(Focas.Info.NcMinimumUnit, Focas.Info.IPR_IESP, Focas.Info.DPI_Fanuc);
        }

        /// <summary>
        /// Every axis gets the controller-wide unit info; axis is not used.
        /// </summary>
        public override NcMinUnitInfo GetNcMinUnitInfo(McAxisType axis)
        {
            return GetNcMinUnitInfo();
        }

        public override NcCommandMultiplyInfo GetNcCommandMultiplyInfo(McAxisType axis)
        {
            return Focas.Info.NcCommandMultiplyInfos.ValueOrDefault(axis);
        }

        public override int GetAxisIndex(McAxisType axis)
        {
            return Focas.Info.AxisIndexes.ValueOrDefault(axis);
        }

        /// <summary>
        /// The success flag of the read is dropped, so a failed read returns whatever GetMacroValue
        /// left in res.
        /// </summary>
        public override double GetProcessEndMacroValue()
        {
            double res;
            Focas.GetMacroValue(out res, Program.Logger.Config.Mc.ProcessEndMacroNum.ToInt());
            return res;
        }

        public override SuccessAnd<double> GetMacroVariable(int macroNo)
        {
            double value;
            return new SuccessAnd<double>(Focas.GetMacroValue(out value, macroNo), value);
        }

        /// <summary>
        /// Hands the single-macro and range readers in as delegates, so the process-end logic reads
        /// through GetMacroVariable and GetMacroVariables.
        /// </summary>
        public override SuccessAnd<List<ProcessEndMacroInfo>> GetMacroVariablesOnProcessEnd(CutResult cutResult)
        {
            return ProcessEndMacroFunc.GetProcessEndMacro(cutResult, Config, GetMacroVariable, (min, max) => GetMacroVariables(new Range<int>(min, max)));
        }

        public override SuccessAnd<Dictionary<int, double>> GetMacroVariables(Range<int> macroRange)
        {
            return GetMacroVariables(macroRange, false);
        }
        /// <summary>
        /// Reads the whole range in one call and keys each value by Min plus its index; for 500 to
        /// 502 with values [1, 2, 3] the result is {500:1, 501:2, 502:3}.
        /// </summary>
        public override SuccessAnd<Dictionary<int, double>> GetMacroVariables(Range<int> macroRange, bool isDetailLog)
        {
            Focas.GetMacroValues2(out var listValue, macroRange.Min, macroRange.Max, out var res, isDetailLog);
            return new SuccessAnd<Dictionary<int, double>>(res,
                listValue.Indexes().ToDictionary(x => macroRange.Min + x, x => listValue[x]));
        }

        public override bool GetModalD(out double modalD)
        {
            modalD = Focas.ModalD;
            return true;
        }

        public override bool GetModalH(out double modalH)
        {
            modalH = Focas.ModalH;
            return true;
        }

        /// <summary>
        /// Two powers when enabled, matching the numbers 1 and 2 that GetPower and GetPowerName
        /// accept; any other number gives 0 or "".
        /// </summary>
        public override int PowerCount => Config.AxisSpindlePowerEnabled ? 2 : 0;

        public override double GetPower(int no)
        {
            if (no == 1) return SpindlePower;
            if (no == 2) return ServoPower;
            return 0;
        }

        public override string GetPowerName(int no)
        {
            if (no == 1) return ResStr(1);
            if (no == 2) return ResStr(2);
            return "";
        }

        /// <summary>
        /// When power is disabled, NaN goes to GetTotalPowerForMc instead of the sum of the spindle
        /// and servo power.
        /// </summary>
        public override double GetTotalPower()
        {
            return Config.AxisSpindlePowerEnabled ? GetTotalPowerForMc(SpindlePower + ServoPower) : GetTotalPowerForMc(double.NaN);
        }

        /// <summary>
        /// Counts are 0 when disabled; the getters take 1-based numbers, so no = 1 reads the first
        /// name-value pair of the diagnosis data.
        /// </summary>
        public override int TemperatureCount => Config.TemperatureEnabled ? Focas.GetDiagnosisData().GetTemperatureCount() : 0;

        public override double GetTemperature(int no) => Focas.GetDiagnosisData().GetTempNameValues().ValueOrDefault(no - 1).Value;

        public override string GetTemperatureName(int no) => Focas.GetDiagnosisData().GetTempNameValues().ValueOrDefault(no - 1).Key;

        public override int ResistanceCount => Config.ResistanceEnabled ? Focas.GetDiagnosisData().GetResistanceCount() : 0;

        public override double GetResistance(int no) => Focas.GetDiagnosisData().GetResistanceNameValues().ValueOrDefault(no - 1).Value;

        public override string GetResistanceName(int no) => Focas.GetDiagnosisData().GetResistanceNameValues().ValueOrDefault(no - 1).Key;

        public override bool MacroWriteSupportByAiAlarm => true;
        /// <summary>
        /// The value goes through ToInt before writing, so only an integer reaches the CNC; for
        /// example, 2.0 writes 2.
        /// </summary>
        public override bool SetMacroVariable(int macroNo, double value)
        {
            return Focas.SetMacroValue(value.ToInt(), macroNo);
        }

        public override bool FanucGetPowerEnabled => Focas.Info.PowerEnabled_30i;

        private static string ResStr(int no) => FanucApp.ResStr.Get(nameof(FanucNc), no);
        private static string ResStr(int no, string language) => FanucApp.ResStr.Get(nameof(FanucNc), no, language);

        private static string ResStrJp(int no) => ResStr(no, "JP");
        private static string ResStrEn(int no) => ResStr(no, "EN");

        public override bool CanGetModalG => true;
        public override List<double> GetModalG()
        {
            // When Focas is null the null-conditional skips ToList as well, so the result is null
            // rather than an exception.
            return Focas?.ModalGCode.ToList();
        }

        public override List<string> GetAllAxisNames()
        {
            return Focas.Info.AllAxisName;
        }

        /// <summary>
        /// Stores new readings on NcPath for CalcCutTorque. Laser machines read only laser power.
        /// Otherwise both switches run, so with CutTorqueSrc.Func and FromCNC together,
        /// ReadTorqueByFunc runs twice on each call.
        /// </summary>
        public void ReadLoad()
        {
            if (Focas.Info.MtType.IsLaser())
            {
                ReadLaserPower();
            }
            else
            {
                McConfig.CutTorqueSrc.Switch()
                    .Case(CutTorqueSrc.Func, ReadTorqueByFunc)
                    .Case(CutTorqueSrc.MainAxisLoad, ReadMainAxisLoad)
                    .Case(CutTorqueSrc.Pmc, ReadTorque);

                McConfig.FanucLoadTorqueType.Switch()
                    .Case(FanucLoadTorqueType.FromCNC, ReadTorqueByFunc)
                    .Case(FanucLoadTorqueType.FromPMC, ReadTorque);
            }
        }

        /// <summary>
        /// A failed read throws through IfFalseThenException before the debug replacement runs; in
        /// debug mode the value is random, from 10 upward.
        /// </summary>
        private void ReadLaserPower()
        {
            Focas.GetLaserPower(out var power).IfFalseThenException();
            if (McConfig.Debug)
            {
                power = Utils.GetRandom((short)10, (short)1000);
            }
            NcPath.LaserPower = power;
        }

        /// <summary>
        /// The first load's absolute value becomes TorqueByFunc, and the full signed list is kept
        /// for the per-spindle calculation. An empty list gives 0. The spindle loads are then
        /// copied by index, so SpmeterValues needs a slot for each one.
        /// </summary>
        private void ReadTorqueByFunc()
        {
            List<int> loads;
            Focas.ReadTorqueByFunc(out loads);
            NcPath.TorqueByFunc = loads.FirstOrDefault().Abs();
            TorqueByFuncs = new List<int>(loads);

            Focas.GetMainAxisLoad(out loads, out var _);
            var loadsArray = new List<int>(loads);
            for (var i = 0; i < loadsArray.Count; i++)
            {
                NcPath.SpmeterValues[i] = loadsArray[i];
            }
        }

        /// <summary>
        /// NcPath.Torque holds the absolute value, but Torques keeps the sign, so -35 gives Torque
        /// 35 and Torques [-35]. In debug mode the value is DebugTorque plus a random amount from
        /// -10 upward.
        /// </summary>
        private void ReadTorque()
        {
            int torque;
            if (Focas.GetValue(out torque, NcPath.TorqueAdr, true).Not())
            {
                Program.ThrowException();
            }
            if (McConfig.Debug) torque = NcPath.DebugTorque + Utils.GetRandom(-10, 10);
            NcPath.Torque = torque.Abs();
            Torques = new List<int> { torque };
        }

        /// <summary>
        /// In debug mode the read result is replaced by ValidSpindleNum values: the first is
        /// DebugMainAxisLoad and the rest are random from 0 upward. MainAxisLoad becomes 0 when the
        /// list is empty.
        /// </summary>
        private void ReadMainAxisLoad()
        {
            List<int> validLoads;
            int valid;
            Focas.GetMainAxisLoad(out validLoads, out valid);

            if (McConfig.Debug)
            {
                validLoads = new List<int>();
                for (var i = 0; i < Focas.Info.ValidSpindleNum; i++)
                {
                    if (i == 0)
                    {
                        validLoads.Add(NcPath.DebugMainAxisLoad);
                    }
                    else
                    {
                        validLoads.Add(Utils.GetRandom(0, 100));
                    }
                }
            }

            NcPath.MainAxisLoad = validLoads.FirstOrDefault();
            NcPath.MainAxisLoads = new List<int>(validLoads);
        }
        /// <summary>
        /// Needs the readings ReadLoad stored. Laser power, function torque and PMC torque are
        /// marked for percent conversion, but main spindle load is not. The single cut torque uses
        /// the first spindle characteristic number when TorqueChara2Enabled is set and the list is
        /// not empty; otherwise it uses 0.
        /// </summary>
        public void CalcCutTorque()
        {
            var toPercentEnabled = false;
            var valueList = new List<int>();
            if (Focas.Info.MtType.IsLaser())
            {
                NcPath.RawCutForce = NcPath.LaserPower;
                toPercentEnabled = true;
                valueList = List.New(NcPath.LaserPower.ToInt());
            }
            else
            {
                McConfig.CutTorqueSrc.Switch()
                .Case(CutTorqueSrc.Func, () =>
                {
                    NcPath.RawCutForce = NcPath.TorqueByFunc;
                    toPercentEnabled = true;
                    valueList = TorqueByFuncs;
                })
                .Case(CutTorqueSrc.MainAxisLoad, () =>
                {
                    NcPath.RawCutForce = NcPath.MainAxisLoad;
                    valueList = NcPath.MainAxisLoads;
                })
                .Case(CutTorqueSrc.Pmc, () =>
                {
                    NcPath.RawCutForce = NcPath.Torque;
                    toPercentEnabled = true;
                    valueList = Torques;
                })
                ;
            }

            var rawCutForce = NcPath.RawCutForce;
            var charaNo = 0;
            if (McConfig.TorqueChara2Enabled && Focas != null && Focas.Info.SpindleCharaNos.Count > 0)
            {
                charaNo = Focas.Info.SpindleCharaNos.First().Value;
            }
            var ct = NcPath.CalcCutTorque(toPercentEnabled, rawCutForce, out var percent, NcPath.MainAxisRev, charaNo);
            NcPath.RawCutForcePercent = percent;
            NcPath.CutTorque = ct;

            CalcMultiAxisTorques(valueList, toPercentEnabled);
        }

        /// <summary>
        /// The percent list is cleared and refilled with one entry per value, so its count follows
        /// valueList. RawCutForces, MainAxisRevs and CutTorques are indexed by i and need that many
        /// slots, as does SpindleCharaNos when TorqueChara2Enabled is set.
        /// </summary>
        private void CalcMultiAxisTorques(List<int> valueList, bool toPercentEnabled)
        {
            NcPath.MainAxisLoadPercents.Clear();

            for (var i = 0; i < valueList.Count; i++)
            {
                var charaNo = 0;

                if (McConfig.TorqueChara2Enabled && Focas != null)
                {
                    charaNo = Focas.Info.SpindleCharaNos[i];
                }

                NcPath.RawCutForces[i] = valueList[i];

                double ct;
                double percent;

                ct = NcPath.CalcCutTorque(toPercentEnabled,
                    NcPath.RawCutForces[i], out percent, NcPath.MainAxisRevs[i],
                    charaNo);

                NcPath.MainAxisLoadPercents.Add(percent);

                NcPath.CutTorques[i] = ct;
            }
        }

        /// <summary>
        /// The first item says whether the CNC was reachable, and the second gives the custom macro
        /// flag read from it; when disconnected both are false.
        /// </summary>
        public override (bool, bool) GetCustomMacroEnabled()
        {
            if (IsConnected.Not()) return (false, false);
            return (true, Focas.Info.CustomMacroEnabled);
        }

        /// <summary>
        /// Gives (false, false) unless the CNC is connected and the status-switch signal is enabled
        /// in config.
        /// </summary>
        public override (bool, bool) GetCuttingSignalValue()
        {
            if (IsConnected.Not()) return (false, false);
            if (Config.EnabledStatusSwitchSignal.Not()) return (false, false);
            return Focas.GetCuttingSignalValue();
        }
        public override string GetReplacePrgName()
        {
            if (IsConnected.Not()) return "";
            return Focas.RdactptPrgName;
        }

        /// <summary>
        /// The ID decoded by the latest successful RefreshWorkId; "" before any.
        /// </summary>
        public override string WorkId => _WorkId;

        public override bool WritePmcVariable(IMcAddress address, int writeValue)
        {
            if (IsConnected.Not()) return false;
            return Focas.SetPmcValue(writeValue, address, false);
        }

        /// <summary>
        /// Copies the interface address into a McAdress, the type Focas.GetValue takes. Unlike
        /// WritePmcVariable there is no connection check, and the pair returns the success flag
        /// with the value read.
        /// </summary>
        public override (bool, int) ReadPmcVariableForMcLink(IMcAddress address)
        {
            var add = new McAdress();
            add.AddressNo = address.AddressNo;
            add.BitEnabled = address.BitEnabled;
            add.Name = address.Name;
            add.Unit = address.Unit;

            int readValue;

            return (Focas.GetValue(out readValue, add, true), readValue);
        }
    }
}
