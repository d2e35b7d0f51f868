using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>
    /// 工作機械設置階層区分
    /// </summary>
    public static class McLocationCategoryTypeMixIn
    {
        /// <summary>Every level, from Country down to Line</summary>
        public static List<McLocationCategoryType> GetAll() => Info.GetAll();

        /// <summary>The level's name</summary>
        public static string Name(this McLocationCategoryType type) => Info[type].GetName();

        private static EnumInfo<McLocationCategoryType> Info { get; } =
            new EnumInfo<McLocationCategoryType>(PipeApp.ResStr, nameof(McLocationCategoryType));
    }
}
