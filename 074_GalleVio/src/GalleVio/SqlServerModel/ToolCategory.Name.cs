using Ralvero.Common;

namespace GalleVio.SqlServerModel
{
    // The names in the display language: IToolInfoMixin.GetName (KMC), which gives "" for a missing entry
    public partial class ToolCategory
    {
        /// <summary>A lathe's (turning) tool</summary>
        public bool IsLatch => EnglishStr.IndexOf("turning", System.StringComparison.OrdinalIgnoreCase) >= 0 || JapaneseStr.Contains("旋削") || JapaneseStr.Contains("バイト");
        public string GetName(string language) => language == "JP" ? JapaneseStr : EnglishStr;
        /// <summary>Whether name is this category's name in either language</summary>
        public bool NameEquals(string name) => !string.IsNullOrEmpty(name) && (name == JapaneseStr || name == EnglishStr);
        /// <summary>The entry that stands for no category (number -1, no name)</summary>
        public static ToolCategory GetNone() => new ToolCategory { No = -1 };
    }

    public partial class ToolSubcategory
    {
        public string GetName(string language) => language == "JP" ? JapaneseStr : EnglishStr;
        /// <summary>The entry that stands for no subcategory (number -1, no name)</summary>
        public static ToolSubcategory GetNone() => new ToolSubcategory { No = -1 };
        /// <summary>The subcategory of that name (either language) or tag, any case; null when the list has none</summary>
        public static ToolSubcategory GetFromList(System.Collections.Generic.IEnumerable<ToolSubcategory> list, string name)
            => System.Linq.Enumerable.FirstOrDefault(list, x => !string.IsNullOrEmpty(name) && System.Linq.Enumerable.Any(new[] { x.JapaneseStr, x.EnglishStr, x.Tag }, n => string.Equals(n, name, System.StringComparison.OrdinalIgnoreCase)));
    }

    public partial class ToolSubstrate
    {
        public string GetName(string language) => language == "JP" ? JapaneseStr : EnglishStr;
        /// <summary>The entry that stands for no substrate (number -1, no name)</summary>
        public static ToolSubstrate GetNone() => new ToolSubstrate { No = -1 };
    }
}
