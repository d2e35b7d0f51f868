// The part number format contract (GetMyPartsNoFormat, UpdatePartsNoFormat, DeletePartsNoFormat), written from the data
// attribute screens' use.
using System.Collections.Generic;

namespace GalleVio
{
    /// <summary>
    /// A part number format of the company ("*" any text, "?" one character), under the data attributes of AttributeIdList
    /// (none: the company's own data); an administrator's format is not edited by users.
    /// </summary>
    public partial class PartsNoFormat
    {
        /// <summary>What a format may hold: letters, digits, "-", and the wildcards "*" and "?"</summary>
        public static List<string> EnabledStrs { get; } = new List<string> { "A-Z", "a-z", "0-9", "-", "*", "?" };

        public int Id { get; set; }
        public string NoFormat { get; set; } = "";
        public List<int> AttributeIdList { get; set; } = new List<int>();
        public bool IsAdminFormat { get; set; }

        public void CopyFrom(PartsNoFormat src)
        {
            Id = src.Id;
            NoFormat = src.NoFormat;
            AttributeIdList = new List<int>(src.AttributeIdList ?? new List<int>());
            IsAdminFormat = src.IsAdminFormat;
        }
    }
}
