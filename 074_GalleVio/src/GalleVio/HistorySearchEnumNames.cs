using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

// The names and lists of the kinds the viewer's history search shows (its columns' texts and its
// condition editor's choices). Kinds with a string table entry ([KeyValue("Name", n)]) take its text,
// the others their member's name.

namespace GalleVio
{
    internal static class EnumValues
    {
        public static List<T> All<T>() where T : struct => Enum.GetValues(typeof(T)).Cast<T>().Distinct().ToList();
    }

    public static class ProcessTypeMixin
    {
        public static string Name(this ProcessType type) => type.ToString();
        /// <summary>Every process type (withoutNone: the unset one left out)</summary>
        public static List<ProcessType> GetAll(bool withoutNone) => EnumValues.All<ProcessType>().Where(x => !withoutNone || x != ProcessType.None).ToList();
        /// <summary>The name the standard cutting conditions show</summary>
        public static string NameStandard(this ProcessType type) => type.Name();
        /// <summary>The name with its tag (its number) in brackets, as the standard conditions' workbook holds it: "Roughing [2]"</summary>
        public static string NameWithTag(this ProcessType type) => $"{type.NameStandard()} [{(int)type}]";
        /// <summary>The kind whose tag (NameWithTag's number) is tag; None for no match</summary>
        public static ProcessType FromTag(string tag) => GetAll(false).FirstOrDefault(x => ((int)x).ToString() == tag?.Trim(), ProcessType.None);
    }

    public static class ToolHeadTypeMixin
    {
        public static string Name(this ToolHeadType type) => type.ToString();
        public static List<ToolHeadType> GetAll(bool withoutNone) => EnumValues.All<ToolHeadType>().Where(x => !withoutNone || x != ToolHeadType.None).ToList();
        /// <summary>The name with its tag (its number) in brackets, as the standard conditions' workbook holds it: "Solid [1]"</summary>
        public static string NameWithTag(this ToolHeadType type) => $"{type.Name()} [{(int)type}]";
        /// <summary>The kind whose tag (NameWithTag's number) is tag; None for no match</summary>
        public static ToolHeadType FromTag(string tag) => GetAll(false).FirstOrDefault(x => ((int)x).ToString() == tag?.Trim(), ToolHeadType.None);
    }

    public static class WireTypeMixIn
    {
        private static EnumInfo<WireType> Info { get; } = new EnumInfo<WireType>();
        public static List<string> GetNames() => EnumValues.All<WireType>().Where(x => x != WireType.None).Select(x => x.ToString()).ToList();
        public static List<WireType> GetAll() => EnumValues.All<WireType>();
        /// <summary>The name shown (as GetNames lists it; none for None)</summary>
        public static string Name(this WireType type) => type == WireType.None ? "" : type.ToString();
        public static string Key(this WireType type) => Info[type].GetValue<string>("Key");
        /// <summary>The wire type whose key or name is s, None for no match</summary>
        public static WireType FromString(string s) => GetAll().FirstOrDefault(x => x.Key().EqualsIgnoreCase(s) || x.Name().EqualsIgnoreCase(s));
    }
}

namespace GalleVio.Enums
{
    public static class ProcessingMethodTypeMixin
    {
        public static string Name(this ProcessingMethodType type) => type.ToString();
    }

    public static class ProcessingDirectionTypeMixin
    {
        public static string Name(this ProcessingDirectionType type) => type.ToString();
    }
}

namespace GalleVio.Ai
{
    public static class AiAlarmResultTypeMixIn
    {
        private static EnumInfo<AiAlarmResultType> Info { get; } = new EnumInfo<AiAlarmResultType>(PipeApp.ResStr, nameof(AiAlarmResultType));
        public static string Name(this AiAlarmResultType type) => Info[type].GetValue<string>("Name");
        public static List<AiAlarmResultType> GetAll() => Info.GetAll();
    }
}

namespace GalleVio.ChipFragmentationPrgs
{
    public static class ChipFragPrgTypeMixIn
    {
        public static string Name(this ChipFragPrgType type) => type.ToString();
    }
}

namespace GalleVio.Remotes
{
    public static class RemoteCameraTimingMixIn
    {
        public static string Name(this RemoteCameraTiming timing) => timing.ToString();
    }
}

namespace GalleVio.KaizenApps
{
    /// <summary>The stop reasons a pause's comment names (a comment holding the reason's name); All is the filter of every reason, not one</summary>
    public static class PauseReasonsMixin
    {
        public static List<PauseReasons> GetAllwithoutNone() => EnumValues.All<PauseReasons>().Where(x => x != PauseReasons.None && x != PauseReasons.Empty && x != PauseReasons.All).ToList();
        public static List<string> Comments(this PauseReasons reason) => new List<string> { reason.ToString() };
        public static PauseReasons FromComment(this string comment) => GetAllwithoutNone().Where(x => Comments(x).Contains(comment)).FirstOrDefault(PauseReasons.Other);
        /// <summary>The reasons' comments a pause's comment holds ("a,b")</summary>
        public static List<string> CommentToPauseComment(this string comment) => (comment ?? "").Split(',').Select(x => x.Trim()).Where(x => x != "").ToList();
    }

    public static class PauseReasonTypeMixin
    {
        public static string Name(this PauseReasons reason) => reason.ToString();
    }
}

namespace EvlaTix.KML
{
    public static class CutEndTypeMixIn
    {
        public static List<CutEndType> GetAllNonSort() => Enum.GetValues(typeof(CutEndType)).Cast<CutEndType>().Distinct().ToList();
        public static string DetailName(this CutEndType type) => type.ToString();
        /// <summary>Every kind the logger offers (the union's Unknown aside)</summary>
        public static List<CutEndType> GetAll() => GetAllNonSort().Where(x => x != CutEndType.Unknown).ToList();
        /// <summary>The cut ends at the program's end (its M02/M30)</summary>
        public static bool IsPrgEnd(this CutEndType type) =>
            type == CutEndType.PrgEnd || type == CutEndType.PrgEnd_M2 || type == CutEndType.PrgEnd_M30 || type == CutEndType.ProgramEnd;
    }
}

namespace EvlaTix.KMLib
{
    public static class WelderOperatingModeMixIn
    {
        public static string Name(this WelderOperatingMode? mode) => mode?.ToString() ?? "";
    }
}

namespace GalleVio.SqlServerModel
{
    public partial class LatestHobCuttingCondition
    {
        /// <summary>Whether a stored number is a value (not the "no value" marker: NaN, or a negative number)</summary>
        public static bool IsValidValue(object value) => value switch
        {
            null => false,
            double d => !double.IsNaN(d) && d >= 0,
            int i => i >= 0,
            _ => true,
        };
    }
}

namespace GalleVio
{
    /// <summary>The heat treatments a work material may have had (the cutting condition search's choices)</summary>
    public enum HeatTreatmentType
    {
        Annealing,
        Normalizing,
        Quenching,
        Tempering,
        Carburizing,
    }

    public static class HeatTreatmentTypeMixIn
    {
        /// <summary>The treatment's symbol (the search conditions keep treatments by it)</summary>
        public static string Symbol(this HeatTreatmentType type) => type switch
        {
            HeatTreatmentType.Annealing => "A",
            HeatTreatmentType.Normalizing => "N",
            HeatTreatmentType.Quenching => "Q",
            HeatTreatmentType.Tempering => "T",
            _ => "C",
        };

        public static string Name(this HeatTreatmentType type) => type.ToString();
    }

    /// <summary>Cutting with or without lubrication (key: with it)</summary>
    public static class Lubrication
    {
        public static KeyValueList<bool, string> Infos => KeyValueList.New(new[]
        {
            new KeyValuePair<bool, string>(false, "DRY"),
            new KeyValuePair<bool, string>(true, "WET"),
        });
    }
}

namespace GalleVio.Ai
{
    public partial class LearningConfig
    {
        /// <summary>The name of a learning mode: its source data (machine diagnosis marked)</summary>
        public static string GetModeName(SrcDataType src, bool isMachineDiagnosis, string language)
            => src.ToString() + (isMachineDiagnosis ? " (diagnosis)" : "");
    }
}
