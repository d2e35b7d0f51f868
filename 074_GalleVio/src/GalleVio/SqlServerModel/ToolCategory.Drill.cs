namespace GalleVio.SqlServerModel
{
    public partial class ToolCategory
    {
        /// <summary>A drill category (its English or Japanese name names a drill): its feed is per revolution, its speed the drill's</summary>
        public bool IsDrill => (EnglishStr ?? "").IndexOf("drill", System.StringComparison.OrdinalIgnoreCase) >= 0 || (JapaneseStr ?? "").Contains("ドリル");
    }
}
