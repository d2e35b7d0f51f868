using System.Collections.Generic;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLL.Configs
{
    /// <summary>Lists and names ImageJudgeType values (their Name key values)</summary>
    public static class ImageJudgeTypeMixIn
    {
        public static List<ImageJudgeType> GetAll() => Info.GetAll();
        public static string Name(this ImageJudgeType type) => Info[type].GetName();
        public static bool ToolSupport(this ImageJudgeType type) => Info[type].GetValue<bool>("ToolSupport");
        public static bool FilterSupport(this ImageJudgeType type) => Info[type].GetValue<bool>("FilterSupport");

        private static EnumInfo<ImageJudgeType> Info { get; } = new EnumInfo<ImageJudgeType>(PipeApp.ResStr, nameof(ImageJudgeType));
    }
}
