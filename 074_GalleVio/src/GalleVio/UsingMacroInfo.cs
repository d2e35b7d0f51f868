using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.Enums;
using Ralvero.Common.Data;

namespace GalleVio
{
    /// <summary>The macro variables a machine's logger functions read or write (the using macro list shows them)</summary>
    public class UsingMacroInfo
    {
        public List<UsingMacroInfoItem> Items { get; set; } = new List<UsingMacroInfoItem>();

        /// <summary>"500:R:ReadingPartNumbers;510:W:ProcessEndMacro" (the machine's settings text)</summary>
        public override string ToString() => Items.Select(x => $"{x.MacroNo}:{(x.IsWrite ? "W" : "R")}:{x.Feature}").JoinStr(";");

        public static UsingMacroInfo Parse(string text) => new UsingMacroInfo
        {
            Items = (text ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(x => x.Split(':')).Select(c => new UsingMacroInfoItem
            {
                MacroNo = int.Parse(c[0]),
                IsWrite = c[1] == "W",
                Feature = EnumMixIn.ParseOrDefault(c[2], UsingMacroFeatureType.None),
            }).ToList(),
        };
    }

    /// <summary>One macro variable a function reads (IsWrite false) or writes</summary>
    public class UsingMacroInfoItem
    {
        public int MacroNo { get; set; }
        public bool IsWrite { get; set; }
        public UsingMacroFeatureType Feature { get; set; }
    }

    public static class UsingMacroFeatureTypeMixIn
    {
        /// <summary>The function's name (the "UsingMacroFeatureType" section of the string table)</summary>
        public static string Name(this UsingMacroFeatureType type) => Info[type].GetName();

        static EnumInfo<UsingMacroFeatureType> Info { get; } = new EnumInfo<UsingMacroFeatureType>(PipeApp.ResStr, nameof(UsingMacroFeatureType));
    }
}
