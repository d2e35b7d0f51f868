using System.Collections.Generic;
using System.Linq;
using GalleVio;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    // What the data logger's machine config (EvlaTix.KML's McConfig) reads and checks of the machine.
    public partial class MachineInfo
    {
        /// <summary>The country of the machine's maker</summary>
        public CountryType MachineMakerCountry { get; set; }
        public override bool MachineMakerIsJTEKT => MachineMakerCode == "JTEKT";
        /// <summary>A JTEKT machine, whose NC the FANUC plug-in reads</summary>
        public bool IsFanucAndJTEKT => MachineMakerIsJTEKT;
        /// <summary>The FANUC NC's tapping override settings, which the NC plug-in reads at its open</summary>
        public bool TapOverrideEnabled { get; set; }
        public int TapOutOverride { get; set; }
        public bool TapOverrideType { get; set; }
        public int TapReturnOverride { get; set; }
        /// <summary>The NC's programs are read through MAPPS</summary>
        public bool GetPgIsMapps { get; set; }
        /// <summary>The machine has a second spindle's torque curve</summary>
        public bool TorqueChara2Enable { get; set; }
        /// <summary>The logger watches more than one machine (systems) of this NC</summary>
        public bool IsMultiMc { get; set; }

        /// <summary>An arc welder's wire diameter and protruding length are among those it offers ("" if not); other machines keep none</summary>
        public void ValidateWelder()
        {
            WireDiameter = WireDiameters.Contains(WireDiameter) ? WireDiameter : "";
            ProtrudingLength = ProtrudingLengths.Contains(ProtrudingLength) ? ProtrudingLength : "";
        }

        /// <summary>The machine has its name and kind; errMsg tells what is missing</summary>
        public bool CheckMcInfo(out string errMsg, bool checkMcType)
        {
            errMsg = Name.IsNullOrWhiteSpace() ? nameof(Name)
                : MajorType == MachineMajorType.Unknown ? nameof(MajorType)
                : checkMcType && McType.IsNullOrWhiteSpace() ? nameof(McType)
                : "";
            return errMsg == "";
        }
    }

    public static class CountryTypeMixin
    {
        /// <summary>The country of the machine's maker among makers; the country as it is when the maker is not there</summary>
        public static CountryType Validate(CountryType country, IList<MachineMaker> makers, string makerCode) =>
            makers?.FirstOrDefault(x => x.MakerCode == makerCode)?.Country ?? country;
    }

    public static class MachineInfoMixin
    {
        /// <summary>The NC kinds of the NC plug-ins the logger loaded (it fills this from NcLibBase.GetNcCategorizationInfos)</summary>
        public static List<NcCategorizationInfo> NcCategorizationInfos { get; } = new List<NcCategorizationInfo>();

        /// <summary>The makers a machine may have: those of its kind's NC kinds, or all of them when none is known</summary>
        public static List<MachineMaker> ValidMachineMakers(MachineInfo mc, IList<MachineMaker> makers)
        {
            var codes = NcCategorizationInfos.Select(x => x.MakerCode).ToList();
            var valid = makers.Where(x => codes.Contains(x.MakerCode)).ToList();
            return valid.Any() ? valid : makers.ToList();
        }

        /// <summary>The makers a machine of the kind may have: any maker for a kind with no logger</summary>
        public static List<MachineMaker> ValidMachineMakers(MachineMajorType type, IList<MachineMaker> makers) =>
            type.LoggingSupport() ? ValidMachineMakers(null, makers) : makers.ToList();

        /// <summary>The NC kinds of the machine's maker</summary>
        public static List<NcCategorizationInfo> NcCategorizationInfosByMaker(MachineInfo mc) =>
            NcCategorizationInfos.Where(x => x.MakerCode == mc.MachineMakerCode).ToList();

        /// <summary>The NC kinds of the machine's maker and controller screen</summary>
        public static List<NcCategorizationInfo> NcCategorizationInfosByControllerGui(MachineInfo mc) =>
            NcCategorizationInfosByMaker(mc).Where(x => x.ControllerGuiCode == mc.ControllerGuiCode).ToList();
    }
}
