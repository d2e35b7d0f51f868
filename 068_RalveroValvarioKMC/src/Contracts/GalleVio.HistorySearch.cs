// The members of the data contracts that the viewer's history search reads (its columns, its editor's
// choices and its alarm graph), written from their use there.
using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.SqlServerModel;
using Ralvero.Common;

namespace GalleVio
{
    public partial class ToolManufacture
    {
        public int Id { get; set; }
        public string JapaneseStr { get; set; } = "";
        public string EnglishStr { get; set; } = "";
        /// <summary>The catalogue's entry that stands for the makers it does not name</summary>
        public bool IsOther { get; set; }

        // The name in the display language: IToolInfoMixin.GetName, "" for a missing entry
        /// <summary>The maker's name in the language given ("JP" or another)</summary>
        public string GetName(string language) => language == "JP" ? JapaneseStr : EnglishStr;
        /// <summary>The maker's tag (its number), which the standard conditions' workbook puts in brackets</summary>
        public string TagStr => Id.ToString();
        /// <summary>The entry that stands for no maker (id -1, no name)</summary>
        public static ToolManufacture GetNone() => new ToolManufacture { Id = -1 };
    }

    public partial class ToolManufacture : IToolInfo
    {
        public bool IsValid() => Id >= 0;
        public string GetNameWithTag(string langStr) => $"{GetName(langStr)} [{TagStr}]";
    }

    public partial class WorkMaterial
    {
        public int No { get; set; }
        /// <summary>The material's code (the search conditions keep materials by it)</summary>
        public string MaterialCode { get; set; } = "";
        /// <summary>The material's number (No), as the standard cutting conditions name it</summary>
        public int Id => No;
        /// <summary>The material (Id) whose tool data this one shares</summary>
        public int ToolsUnitedId { get; set; }
    }

    public static class WorkMaterialsMixin
    {
        /// <summary>The material of the given number (null when the list has none)</summary>
        public static WorkMaterial FindWorkMaterial(this List<WorkMaterial> materials, int no) => materials?.FirstOrDefault(x => x.No == no);
    }

    /// <summary>The tool masters' names in the display language (empty for a missing entry)</summary>
    public static class IToolInfoMixin
    {
        public static string GetName(ToolCategory info) => info?.GetName() ?? "";
        public static string GetName(ToolSubcategory info) => info?.GetName() ?? "";
        public static string GetName(ToolSubstrate info) => info?.GetName() ?? "";
        public static string GetName(ToolManufacture info) => info?.GetName() ?? "";
        public static string GetName(this IToolInfo info) => info?.GetName(ResString.Language) ?? "";
        /// <summary>The name with the tag in brackets ("Square [SQ]"), as the standard conditions' workbook holds it (empty for a missing entry)</summary>
        public static string GetNameWithTag(this ToolSubcategory info) => info == null ? "" : $"{info.GetName()} [{info.Tag}]";
        public static string GetNameWithTag(this ToolSubstrate info) => info == null ? "" : $"{info.GetName()} [{info.Tag}]";
        public static string GetNameWithTag(this ToolManufacture info) => info == null ? "" : $"{info.GetName()} [{info.TagStr}]";
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class GetConsumableResetImageArgs
    {
        /// <summary>The reset log whose image is asked for (the consumable change's id)</summary>
        public string ResetLogId { get; set; }
    }

    public partial class GetConsumableResetImageResult
    {
        public bool Exist { get; set; }
        public byte[] Bytes { get; set; }
    }

    public partial class GetPhotoFileArgs
    {
        public string McId { get; set; }
        public string PhotoId { get; set; }
        /// <summary>The drive recorder's movie of the photo instead of the photo</summary>
        public bool IsDriveRecorder { get; set; }
        /// <summary>The small preview instead of the photo</summary>
        public bool IsPreview { get; set; }
    }

    public partial class GetPhotoFileResult
    {
        public bool Exist { get; set; }
        public string FileName { get; set; }
        public byte[] Bytes { get; set; }
    }

    public partial class GetImageJudgeFilesArgs
    {
        public string McId { get; set; }
        public string PhotoId { get; set; }
        public string ImageJudgeId { get; set; }
    }

    public partial class GetImageJudgeFilesResult
    {
        public List<GetImageJudgeFilesResultItem> Items { get; set; }
    }

    /// <summary>One image-judgement file: its name tells its kind</summary>
    public class GetImageJudgeFilesResultItem
    {
        public string FileName { get; set; }
        public byte[] Bytes { get; set; }
    }
}
