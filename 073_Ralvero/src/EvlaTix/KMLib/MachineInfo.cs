using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;

namespace EvlaTix.KMLib
{
    /// <summary>
    /// One machine as the viewer and its plug-ins see it: the server's MachineInfoKey with the
    /// viewer-side helpers (display strings, sort order, machine-tool type).
    /// </summary>
    public partial class MachineInfo : MachineInfoKey
    {
        /// <summary>Machine types (McType) of transfer robots</summary>
        public static readonly List<string> TransferRobotMcTypes = new List<string> { "TransferRobot", "Robot" };

        /// <summary>Whether the machine belongs to the login user's company (set by MachineInfos.Refresh)</summary>
        public bool IsMyCompany { get; set; } = true;
        /// <summary>NC library of the machine's logger; empty is FANUC</summary>
        public string NcLibGuid { get; set; } = "";
        public string Remarks { get; set; } = "";
        public bool FanucCustomMacroEnabled { get; set; }
        public bool IsRemoteEnabled { get; set; }
        public bool IsRemoteCameraEnabled { get; set; }
        public bool AiDriverInstalled { get; set; }
        public string MachineMakerCode { get; set; } = "";
        public string MachineMakerName { get; set; } = "";
        public string SerialNo { get; set; } = "";
        /// <summary>The PC the machine's logger runs on</summary>
        public string RunningPcName { get; set; } = "";
        public string ControllerGuiCode { get; set; } = "";
        public string ControllerGuiName { get; set; } = "";
        /// <summary>Spindle shank type (one of ShankTypeList)</summary>
        public string ShankType { get; set; } = "";
        /// <summary>Spindle power [kW]</summary>
        public double McPower { get; set; }
        /// <summary>The transfer robot that serves the machine</summary>
        public string TransferRobotId { get; set; } = "";
        public bool ToolLifeMacroLinkEnable { get; set; }
        /// <summary>Maker of the machine's CNC</summary>
        public string MachineMaker { get; set; } = "";
        /// <summary>FANUC CNC model ("MODEL D"; the series is the key's CncTypeForFanuc)</summary>
        public string CncModel { get; set; } = "";
        /// <summary>Version of the logger that records the machine ("1.2.3.4")</summary>
        public string LoggerVersion { get; set; } = "0.0";
        /// <summary>The machine repeats the same work process, so its schedule comes from its recorded data</summary>
        public bool SameWorkProcessMc { get; set; }
        /// <summary>Program the abnormal-detection AI runs for its machine diagnosis</summary>
        public string MachineDiagnosisPrgNo { get; set; } = "";
        /// <summary>The AI learning leaves out the delay of the machine's data</summary>
        public bool ExcludeDelayForAi { get; set; } = true;
        /// <summary>PCs whose worker detection watches the machine</summary>
        public List<string> WorkerDetPcNameList { get; set; } = new List<string>();
        /// <summary>Axis strokes of the machine, one per path (filled when the list is refreshed with strokes)</summary>
        public List<GalleVio.SqlServerModel.McStrokes> Strokes { get; set; } = new List<GalleVio.SqlServerModel.McStrokes>();
        /// <summary>1 when the chatter suppression runs in SAR mode</summary>
        public int SAR_Enabled { get; set; }
        /// <summary>Spindle speed [min-1] and feed rate [mm/min] limits of NC programs made for the machine</summary>
        public bool MaxMainAxisRevEnabled { get; set; }
        public double MaxMainAxisRev { get; set; }
        public bool MaxFeedRateEnabled { get; set; }
        public double MaxFeedRate { get; set; }
        /// <summary>Asset data of the machine</summary>
        public string CostCenter { get; set; } = "";
        public string InventoryNo { get; set; } = "";
        /// <summary>The tool data of every path is kept under path DataPathNo</summary>
        public bool DataPathNoEnabled { get; set; }
        public int DataPathNo { get; set; }

        /// <summary>The machine's master record: maker contact, asset, plant and (for cranes) crane data</summary>
        public int? McTypeId { get; set; }
        public string MachineMakerStaffName { get; set; } = "";
        public string MachineMakerTell { get; set; } = "";
        public string MachineMakerMail { get; set; } = "";
        public string Division { get; set; } = "";
        public string ManagementCode { get; set; } = "";
        public DateTime ManufactureDate { get; set; }
        public string Model { get; set; } = "";
        public string AcquisitionPrice { get; set; } = "";
        public string PlcManufacturer { get; set; } = "";
        public string PlcModel { get; set; } = "";
        public string Weight { get; set; } = "";
        public string ElectricCapacity { get; set; } = "";
        public string MaxMainAxisRevStr { get; set; } = "";
        public string MaxMainAxisTorque { get; set; } = "";
        public string RatedMainAxisTorque { get; set; } = "";
        public GalleVio.MachineInfos.MachineImportance Importance { get; set; }
        public GalleVio.MachineInfos.CraneHoistModelType CraneHoistModelType { get; set; }
        public GalleVio.MachineInfos.CraneHoistType CraneHoistType { get; set; }
        public string CraneWireChainDia { get; set; } = "";
        public string CraneSpanLength { get; set; } = "";
        public string CraneActualLiftingHeight { get; set; } = "";
        public string CranePendantMaker { get; set; } = "";
        public GalleVio.MachineInfos.CranePendantType CranePendantType { get; set; }

        /// <summary>Machine types (McType) of cranes</summary>
        public static readonly List<string> CraneMcTypes = new List<string> { "Crane" };
        public bool McTypeIsCrane() => CraneMcTypes.Contains(McType);

        /// <summary>A machine without a logger keeps crane data only when it is a crane</summary>
        public void ValidateForNoLogger()
        {
            if (McTypeIsCrane())
                return;
            CraneHoistModelType = default;
            CraneHoistType = default;
            CranePendantType = default;
            CraneWireChainDia = CraneSpanLength = CraneActualLiftingHeight = CranePendantMaker = "";
        }

        /// <summary>The server's record of the machine (the values MachineInfoKey carries)</summary>
        public MachineInfoKey ToInfoKey()
        {
            var key = new MachineInfoKey();
            key.CopyFrom(this);
            return key;
        }

        /// <summary>Machine types (McType) of machines registered for tests</summary>
        public static readonly List<string> TestMcTypes = new List<string> { "Test" };
        public bool IsTest() => TestMcTypes.Contains(McType);

        /// <summary>A machine with an id that is in use (not disabled, removed or disposed)</summary>
        public bool IsValidMc => ValidMcId && IsDisable.Not() && PcRemovalDate == MachineInfoLiteMixin.DefaultDate && MachineDisposalDate == MachineInfoLiteMixin.DefaultDate;

        /// <summary>The machine's place without its name: country, company, factory, building, line</summary>
        public string McLocationStr(string separator) => MachineInfoLiteMixin.McLocationStr(this, separator);

        /// <summary>Spindle shank types a machine may have</summary>
        public static readonly List<string> ShankTypeList = new List<string> { "BT30", "BT40", "BT50", "HSK-A63", "HSK-A100", "CAPTO C6", "VDI" };

        /// <summary>Maker code of the maker whose machines take the OM options</summary>
        public const string OmMakerCode = "OM";
        public bool MachineMakerIsOM => MachineMakerCode == OmMakerCode;

        /// <summary>A gear hobbing machine (cutting conditions on the hob)</summary>
        public bool IsHobConditionMc() => GetMtType() == MtType.HobbingMc;

        public const string MitsubishiNcLibGuid = "E73399D2-1F85-4FB9-B30F-E7FFD9C60E4E";
        public const string OspNcLibGuid = "5906F7F0-581C-4218-830D-9A1ABE8C5CDA";

        public bool NcIsFanuc => NcLibGuid.IsNullOrEmpty();
        public bool MachineMakerIsFanuc => MachineMaker.IndexOf("FANUC", System.StringComparison.OrdinalIgnoreCase) >= 0;
        public bool NcIsMitsubishi => NcLibGuid == MitsubishiNcLibGuid;
        public bool NcIsOsp => NcLibGuid == OspNcLibGuid;

        /// <summary>False for the empty machine (new MachineInfo()) that stands for "none selected"</summary>
        public bool ValidMcId => McId.IsNullOrEmpty().Not();

        /// <summary>Machine-tool type from the focus type text</summary>
        public MtType GetMtType() => MtTypeMixin.StrToMtType(FocusType);

        /// <summary>The location and name joined by separator: country is left out</summary>
        public string McStr(string separator = " ") => new[] { Company, Factory, Building, LineName, Name }.JoinStr(separator);

        public string ToDisplayString() => McStr(" ");

        public string ToDisplayStringWithCountry(string separator) => new[] { Country, Company, Factory, Building, LineName, Name }.JoinStr(separator);

        /// <summary>Name and id, unique over the machine list</summary>
        public string UniqueStr => $"{Name}({McId})";

        public override string ToString() => ToDisplayString();

        /// <summary>Orders by location, then name, then id</summary>
        public static int CompareMachineInfo(MachineInfo x, MachineInfo y) => GetSortComparison()(x, y);

        public static MachineInfo FromInfoKey(MachineInfoKey key)
        {
            if (key == null)
            {
                return null;
            }
            var ret = new MachineInfo();
            ret.CopyFrom(key);
            return ret;
        }

        private IniFlow<MachineInfo> Flow
        {
            get
            {
                var flow = new IniFlow<MachineInfo>(this);
                flow.AddAction(() => base.ReadInner(flow.Ini), () => base.WriteInner(flow.Ini, flow.All));
                flow.Add(x => x.IsMyCompany, true);
                flow.Add(x => x.NcLibGuid, "");
                flow.Add(x => x.Remarks, "");
                flow.Add(x => x.FanucCustomMacroEnabled, false);
                flow.Add(x => x.IsRemoteEnabled, false);
                flow.Add(x => x.IsRemoteCameraEnabled, false);
                flow.Add(x => x.AiDriverInstalled, false);
                flow.Add(x => x.MachineMakerCode, "");
                flow.Add(x => x.MachineMakerName, "");
                flow.Add(x => x.SerialNo, "");
                flow.Add(x => x.RunningPcName, "");
                flow.Add(x => x.ControllerGuiCode, "");
                flow.Add(x => x.ControllerGuiName, "");
                flow.Add(x => x.ShankType, "");
                flow.Add(x => x.McPower, 0d);
                flow.Add(x => x.TransferRobotId, "");
                flow.Add(x => x.ToolLifeMacroLinkEnable, false);
                flow.Add(x => x.MachineMaker, "");
                flow.Add(x => x.CncModel, "");
                flow.Add(x => x.LoggerVersion, "0.0");
                flow.Add(x => x.SameWorkProcessMc, false);
                flow.Add(x => x.MachineDiagnosisPrgNo, "");
                flow.Add(x => x.ExcludeDelayForAi, true);
                flow.AddList(() => WorkerDetPcNameList, nameof(WorkerDetPcNameList));
                flow.Add(x => x.SAR_Enabled, 0);
                flow.Add(x => x.MaxMainAxisRevEnabled, false);
                flow.Add(x => x.MaxMainAxisRev, 0d);
                flow.Add(x => x.MaxFeedRateEnabled, false);
                flow.Add(x => x.MaxFeedRate, 0d);
                flow.Add(x => x.CostCenter, "");
                flow.Add(x => x.InventoryNo, "");
                flow.Add(x => x.DataPathNoEnabled, false);
                flow.Add(x => x.DataPathNo, 0);
                flow.AddSetGet(v => McTypeId = v < 0 ? null : v, () => McTypeId ?? -1, nameof(McTypeId), () => -1);
                flow.Add(x => x.MachineMakerStaffName, "");
                flow.Add(x => x.MachineMakerTell, "");
                flow.Add(x => x.MachineMakerMail, "");
                flow.Add(x => x.Division, "");
                flow.Add(x => x.ManagementCode, "");
                flow.Add(x => x.ManufactureDate, nameof(ManufactureDate), default(DateTime));
                flow.Add(x => x.Model, "");
                flow.Add(x => x.AcquisitionPrice, "");
                flow.Add(x => x.PlcManufacturer, "");
                flow.Add(x => x.PlcModel, "");
                flow.Add(x => x.Weight, "");
                flow.Add(x => x.RatedLoad, "");
                flow.Add(x => x.ElectricCapacity, "");
                flow.Add(x => x.MaxMainAxisRevStr, "");
                flow.Add(x => x.MaxMainAxisTorque, "");
                flow.Add(x => x.RatedMainAxisTorque, "");
                flow.Add(x => x.Importance, default(GalleVio.MachineInfos.MachineImportance));
                flow.Add(x => x.CraneHoistModelType, default(GalleVio.MachineInfos.CraneHoistModelType));
                flow.Add(x => x.CraneHoistType, default(GalleVio.MachineInfos.CraneHoistType));
                flow.Add(x => x.CraneWireChainDia, "");
                flow.Add(x => x.CraneSpanLength, "");
                flow.Add(x => x.CraneActualLiftingHeight, "");
                flow.Add(x => x.CranePendantMaker, "");
                flow.Add(x => x.CranePendantType, default(GalleVio.MachineInfos.CranePendantType));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
