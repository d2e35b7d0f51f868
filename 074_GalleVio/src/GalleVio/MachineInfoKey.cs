using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// Identifies one machine by its id and full name; the key the viewer, its plug-ins and the
    /// server pass for "this machine".
    /// </summary>
    public class MachineInfoKey : MachineInfoLite
    {
        /// <summary>NC library GUID and maker text of a machine registered without a logger</summary>
        public const string NoLoggerGuid = "4C1E0B0A-6F2D-4E55-9A57-2D1B7F0C3E21";

        /// <summary>The welding wire diameters a welder may be set to (mm)</summary>
        public static List<double> AllWireDiameters => new List<double> { 0.8, 0.9, 1.0, 1.2, 1.4, 1.6 };

        /// <summary>The wire protruding lengths a welder may be set to (mm)</summary>
        public static List<double> AllProtrudingLengths => new List<double> { 10, 15, 20, 25 };
        public const string NoLoggerName = "NoLogger";

        /// <summary>A welder's wire diameter (mm), wire type key, gas key and protruding length (mm)</summary>
        /// <summary>The machine's maker is JTEKT (MachineInfo knows the maker)</summary>
        public virtual bool MachineMakerIsJTEKT => false;
        public string WireDiameter { get; set; } = "";
        public string WireType { get; set; } = "";
        public string Gas { get; set; } = "";
        public string ProtrudingLength { get; set; } = "";

        /// <summary>A welder's power supply, wire name, torch name and the robot's serial number</summary>
        public string WeldingPowerSupply { get; set; } = "";
        public string WireName { get; set; } = "";
        public string TorchName { get; set; } = "";
        public string WelderSerialNo { get; set; } = "";

        /// <summary>The names of the wire type and gas keys, as the welder edit lists them</summary>
        public string WireTypeName { get => WireTypeMixIn.FromString(WireType).Name(); set => WireType = WireTypeMixIn.FromString(value).Key(); }
        public string GasName { get => GasMixIn.FromString(Gas).Name(); set => Gas = GasMixIn.FromString(value).Key(); }

        /// <summary>A welder's items may not be empty (the protruding length an arc welder's only)</summary>
        public void ValidateWelder()
        {
            var items = new List<(string Value, int Res)> { (WeldingPowerSupply, 1), (WireName, 2), (WireDiameter, 3), (WireType, 4), (Gas, 5), (TorchName, 7) };
            if (MajorType.IsArcWelder()) items.Insert(5, (ProtrudingLength, 6));
            var empty = items.FirstOrDefault(x => string.IsNullOrWhiteSpace(x.Value));
            if (empty.Res != 0) PipeApp.ThrowException(string.Format(PipeApp.ResStr.Get(nameof(MachineInfoKey), 8), PipeApp.ResStr.Get(nameof(MachineInfoKey), empty.Res)));
        }

        /// <summary>The choices of these for the machine's kind: wire and protruding length for arc welders only</summary>
        public List<string> WireDiameters => MajorType.IsArcWelder() ? AllWireDiameters.Select(x => x.ToString()).ToList() : new List<string>();
        public List<string> WireTypeNames => MajorType.IsArcWelder() ? WireTypeMixIn.GetAll().Select(x => x.Name()).ToList() : new List<string>();
        public List<string> GasNames => GasMixIn.GetGases(MajorType).Select(x => x.Name()).ToList();
        public List<string> ProtrudingLengths => MajorType.IsArcWelder() ? AllProtrudingLengths.Select(x => x.ToString()).ToList() : new List<string>();

        /// <summary>Model or type text of the machine</summary>
        public string McType { get; set; } = "";

        /// <summary>Kind of machine tool the machine is focused on (its catalogue type text)</summary>
        public string FocusType { get; set; } = "";

        /// <summary>FANUC CNC series (for NcIsFanuc machines)</summary>
        public EvlaTix.KMLib.CncType CncTypeForFanuc { get; set; }

        /// <summary>The user (login id) who registered or last edited the machine</summary>
        public string EditUser { get; set; } = "";
        public string RunningPcName { get; set; } = "";
        /// <summary>The rated load of a crane (its registered text, e.g. "2.8 t")</summary>
        public string RatedLoad { get; set; } = "";
        /// <summary>The machine's processing capacity in hours a day (the production load forecast's capacity)</summary>
        public double ProcessCapacity { get; set; }
        /// <summary>The machine's serial number and its controller's software version (as the maker chat shows them)</summary>
        public string SerialNo { get; set; } = "";
        public string ControllerVersion { get; set; } = "";
        /// <summary>The machine's stroke limits, one per path</summary>
        public List<SqlServerModel.McStrokes> Strokes { get; set; } = new List<SqlServerModel.McStrokes>();

        /// <summary>When the machine's logger last wrote its operation state (UTC)</summary>
        public DateTime OperationWriteTimeUtc { get; set; }

        public DateTime GetOperationWriteUtcDate() => OperationWriteTimeUtc;
        /// <summary>Whether the machine's FANUC control has the custom macro option (MachineInfo reads it under the same name)</summary>
        public bool FanucCustomMacroEnabled { get; set; }
        /// <summary>Whether the machine has an in-machine camera (MachineInfo reads it under the same name)</summary>
        public bool IsRemoteCameraEnabled { get; set; }
        /// <summary>OperationWriteTimeUtc as local time text</summary>
        public string OperationWriteTime => OperationWriteTimeUtc.ToLocalTime().ToString("yyyy/MM/dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture);

        /// <summary>The macro variables the machine's logger functions use</summary>
        public UsingMacroInfo UsingMacroInfo { get; set; } = new UsingMacroInfo();

        /// <summary>
        /// Orders machines by country, company, factory, building, line and name, then (with
        /// includeMcId) by id.
        /// </summary>
        public static Comparison<MachineInfoKey> GetSortComparison(bool includeMcId = true) => (x, y) =>
        {
            foreach (var (a, b) in new[] { (x.Country, y.Country), (x.Company, y.Company), (x.Factory, y.Factory),
                (x.Building, y.Building), (x.LineName, y.LineName), (x.Name, y.Name), (includeMcId ? x.McId : "", includeMcId ? y.McId : "") })
            {
                var c = string.CompareOrdinal(a ?? "", b ?? "");
                if (c != 0) return c;
            }
            return 0;
        };

        private IniFlow<MachineInfoKey> Flow
        {
            get
            {
                var flow = new IniFlow<MachineInfoKey>(this);
                flow.AddAction(() => base.ReadInner(flow.Ini), () => base.WriteInner(flow.Ini, flow.All));
                flow.Add(x => x.McType, "");
                flow.Add(x => x.FocusType, "");
                flow.Add(x => x.CncTypeForFanuc, EvlaTix.KMLib.CncType.S0);
                flow.Add(x => x.EditUser, "");
                flow.Add(x => x.ProcessCapacity, 0.0);
                flow.Add(x => x.WeldingPowerSupply, "");
                flow.Add(x => x.WireName, "");
                flow.Add(x => x.WireDiameter, "");
                flow.Add(x => x.WireType, "");
                flow.Add(x => x.Gas, "");
                flow.Add(x => x.ProtrudingLength, "");
                flow.Add(x => x.TorchName, "");
                flow.Add(x => x.WelderSerialNo, "");
                flow.Add(x => x.OperationWriteTimeUtc, "OperationWriteTimeUtc", default(DateTime));
                flow.Add(x => x.FanucCustomMacroEnabled, false);
                flow.Add(x => x.IsRemoteCameraEnabled, false);
                flow.AddRead(() => UsingMacroInfo = UsingMacroInfo.Parse(flow.Ini.GetValue(nameof(UsingMacroInfo), "")));
                flow.AddWrite(() => flow.Ini.SetValue(nameof(UsingMacroInfo), UsingMacroInfo.ToString()));
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
