using Ralvero.Common;

namespace GalleVio.SqlServerModel
{
    public partial class ToolCategory
    {
        /// <summary>The category's name in the display language</summary>
        public string GetName() => GetName(ResString.Language);
        /// <summary>The name in the language given ("JP" or another)</summary>
        public string GetName(string language) => language == "JP" ? JapaneseStr : EnglishStr;
    }

    public partial class ToolSubcategory
    {
        /// <summary>The subcategory's name in the display language</summary>
        public string GetName() => GetName(ResString.Language);
        /// <summary>The name in the language given ("JP" or another)</summary>
        public string GetName(string language) => language == "JP" ? JapaneseStr : EnglishStr;
    }
}
