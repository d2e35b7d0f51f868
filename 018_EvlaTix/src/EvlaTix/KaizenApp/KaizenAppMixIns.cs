using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.Enums;
using GalleVio.KaizenApps;

namespace EvlaTix.KaizenApp
{
    /// <summary>What the Kaizen app's files call on the viewer's shared types, written from their use</summary>
    internal static class KaizenAppMixIns
    {
        /// <summary>The colour's complement (the zoom pen drawn on the graph's back colour)</summary>
        public static Color Invert(this Color c) => Color.FromArgb(c.A, 255 - c.R, 255 - c.G, 255 - c.B);

        /// <summary>The administrators and the other companies' accounts</summary>
        public static bool IsAdminOrOtherCompany(this GalleVio.Enums.AccountAttributeType type)
            => type == GalleVio.Enums.AccountAttributeType.Admin || type == GalleVio.Enums.AccountAttributeType.OtherCompany;

        /// <summary>Millimetres in the account's length unit (inches for an inch account)</summary>
        public static double MmToInch(LengthUnitType type, double mm) => type.MmToInch(mm);

        /// <summary>Metres in the account's length unit (yards for an inch account)</summary>
        public static double MeterToYard(LengthUnitType type, double meter) => type.IsInch() ? meter / 0.9144 : meter;

        /// <summary>No machine kind of this list is a signal tower</summary>
        public static bool IsSignalTower(this MachineMajorType type) => false;

        /// <summary>The machines the improvement wizard analyses: machining centres and welders</summary>
        public static bool KaizenSupport(this MachineMajorType type) => type.IsMc() || type.IsWelderGroup();

        /// <summary>The program word's first letter ("P", or "J" for a welder's job)</summary>
        public static string ShortProgramWord(this MachineMajorType type) => type.IsWelderGroup() ? "J" : "P";

        /// <summary>The block word's first letter ("N", or "L" for a welder's line)</summary>
        public static string ShortBlockWord(this MachineMajorType type) => type.IsWelderGroup() ? "L" : "N";

        /// <summary>The same part (its number before a "-" or "_" split) and process</summary>
        public static bool EqualsSplitPartsNum(this PipeProcessInfoKey key, PipeProcessInfoKey other)
            => SplitPartsNum(key.PartsNum) == SplitPartsNum(other.PartsNum) && (key.ProcessName ?? "") == (other.ProcessName ?? "");

        private static string SplitPartsNum(string partsNum) => (partsNum ?? "").Split('-', '_')[0];

        /// <summary>The key that reads as str (a saved selection)</summary>
        public static bool EqualsStr(this PipeProcessInfoKey key, string str) => key.ProcessDisplayStr == str;

        /// <summary>A key with neither part, process nor program</summary>
        public static bool IsNoneInfo(this PipeProcessInfoKey key) => key.ProcessDisplayStr.Length == 0;

        public static bool UseMainProgram(this PipeProcessInfoKey key) => !string.IsNullOrEmpty(key.PrgName);

        public static PipeProcessInfo ToPipeProcessInfo(this PipeProcessInfoKey key) => new PipeProcessInfo
        {
            PartsNum = key.PartsNum, PartsName = key.PartsName, ProcessName = key.ProcessName, PrgName = key.PrgName, Material = key.Material,
        };

        public static PipeProcessInfoKey ToProcessInfoKey(this ProcessEnd end) => new PipeProcessInfoKey
        {
            PartsNum = end.WorkPartsNo, PartsName = end.WorkPartsName, ProcessName = end.ProcessName, PrgName = end.MainPrgNo, Material = end.Material,
        };

        /// <summary>The tool numbers of the process's used tools (comma separated, T/H letters left out)</summary>
        public static List<int> UsedToolNoList(this ProcessEnd end)
            => (end.UsedTools ?? "").Split(',').Select(x => x.Trim().TrimStart('T', 'H'))
                .Where(x => int.TryParse(x, out _)).Select(int.Parse).ToList();

        /// <summary>The pause's reasons: each factor of its comment (comma separated) with the reason it names</summary>
        public static Dictionary<string, List<PauseReasons>> GetPauseFactorTypes(this IProcessPause pause)
            => (pause.PauseFactor ?? "").Split(',').Select(x => x.Trim()).Where(x => x.Length > 0).Distinct()
                .ToDictionary(x => x, x => new List<PauseReasons> { x.FromComment() });
    }

    /// <summary>The potential kinds' names (texts in the "PotentialItemType" section)</summary>
    internal static class PotentialItemTypeMixIn
    {
        private static Ralvero.Common.Data.EnumInfo<PotentialItemType> Info { get; } = new Ralvero.Common.Data.EnumInfo<PotentialItemType>(ViewerPlugin.ResStr, nameof(PotentialItemType));
        public static List<PotentialItemType> GetAll() => Info.GetAll();
        public static string Name(this PotentialItemType type) => Info[type].GetValue<string>(nameof(Name));

        /// <summary>The potentials' total</summary>
        public static double GetTotalImpPotential(this IEnumerable<PotentialAggregate> pots) => pots.Sum(x => x.ImpPotential);
    }

    /// <summary>The consideration results' names (texts in the "ConsiderResultType" section)</summary>
    internal static class ConsiderResultTypeMixIn
    {
        private static Ralvero.Common.Data.EnumInfo<ConsiderResultType> Info { get; } = new Ralvero.Common.Data.EnumInfo<ConsiderResultType>(ViewerPlugin.ResStr, nameof(ConsiderResultType));
        public static List<ConsiderResultType> GetAll() => Info.GetAll();
        public static string Name(this ConsiderResultType type) => Info[type].GetValue<string>(nameof(Name));
        public static bool IsConsidered(this ConsiderResultType type) => Info[type].GetValue<bool>(nameof(IsConsidered));
        public static bool IsApplied(this ConsiderResultType type) => type == ConsiderResultType.Applied;
    }

    /// <summary>The step 2B filters' names (texts in the "ToolTimeFilterType" section)</summary>
    internal static class ToolTimeFilterTypeMixin
    {
        public static List<ToolTimeFilterType> GetAll() => new List<ToolTimeFilterType> { ToolTimeFilterType.ProcessName, ToolTimeFilterType.ProgramName };

        public static string Name(this ToolTimeFilterType type) => ViewerPlugin.ResStr.Get(nameof(ToolTimeFilterType), (int)type + 1);
    }
}
