using Ralvero.Common;

namespace GalleVio.SqlServerModel
{
    public partial class ToolCategory
    {
        /// <summary>The category's name in the display language</summary>
        public string GetName() => ResString.Language == "JP" ? JapaneseStr : EnglishStr;
    }

    public partial class ToolSubcategory
    {
        /// <summary>The subcategory's name in the display language</summary>
        public string GetName() => ResString.Language == "JP" ? JapaneseStr : EnglishStr;
    }
}
