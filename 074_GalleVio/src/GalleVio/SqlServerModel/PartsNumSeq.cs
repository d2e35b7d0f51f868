namespace GalleVio.SqlServerModel
{
    /// <summary>Part numbers as the parts tables key them</summary>
    public static class PartsNumSeq
    {
        /// <summary>Whether two part numbers are the same one: equal without regard to case or surrounding blanks</summary>
        public static bool EqualsPartsNum(this string a, string b) => string.Equals((a ?? "").Trim(), (b ?? "").Trim(), System.StringComparison.OrdinalIgnoreCase);
        public static string RemoveHyphens(string partsNum) => (partsNum ?? "").Replace("-", "");
        /// <summary>A plain part number (letters, then digits) in its hyphenated form "letters-digits", and whether it was one</summary>
        public static (string partsNum, bool hyphenated) ConvertPartsNum(string partsNum) =>
            System.Text.RegularExpressions.Regex.Match(partsNum ?? "", "^([A-Za-z]+)([0-9]+)$") is var m && m.Success ? (m.Groups[1].Value + "-" + m.Groups[2].Value, true) : (partsNum, false);
    }
}
