namespace GalleVio.SqlServerModel
{
    /// <summary>Part numbers as the parts tables key them</summary>
    public static class PartsNumSeq
    {
        /// <summary>Whether two part numbers are the same one: equal without regard to case or surrounding blanks</summary>
        public static bool EqualsPartsNum(string a, string b) => string.Equals((a ?? "").Trim(), (b ?? "").Trim(), System.StringComparison.OrdinalIgnoreCase);
    }
}
