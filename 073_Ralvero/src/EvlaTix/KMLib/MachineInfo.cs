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
        public string ProcessCapacity { get; set; } = "";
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
        public bool NcIsMitsubishi => NcLibGuid == MitsubishiNcLibGuid;
        public bool NcIsOsp => NcLibGuid == OspNcLibGuid;

        /// <summary>False for the empty machine (new MachineInfo()) that stands for "none selected"</summary>
        public bool ValidMcId => McId.IsNullOrEmpty().Not();

        /// <summary>Machine-tool type from the focus type text</summary>
        public MtType GetMtType() => MtTypeMixin.StrToMtType(FocusType);

        /// <summary>The location and name joined by separator: country is left out</summary>
        public string McStr(string separator) => new[] { Company, Factory, Building, LineName, Name }.JoinStr(separator);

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
                flow.Add(x => x.ProcessCapacity, "");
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
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
