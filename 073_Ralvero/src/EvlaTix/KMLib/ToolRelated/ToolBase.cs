using System;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ToolRelated
{
    /// <summary>
    /// One tool of a machine's tool data: its number (T, or H for a length offset), name, sizes,
    /// catalogue entries (category, substrate, maker: numbers of the server's tool catalogue) and life.
    /// </summary>
    public class ToolBase : ConfigBase
    {
        public const int InvalidNo = -1;
        /// <summary>A catalogue entry not chosen</summary>
        public const int DbItemDefault = 0;
        public const double DiaDefault = 0;
        public static readonly Range<int> NoRange = new Range<int>(0, 9999);
        public static readonly Range<double> DiaRange = new Range<double>(0, 1000);
        public static readonly Range<double> LengthRange = new Range<double>(0, 1000);
        public static readonly Range<int> CutterCountRange = new Range<int>(1, 100);

        public int No { get; set; } = InvalidNo;
        /// <summary>The number is an H (length offset) number, not a T number</summary>
        public bool IsH { get; set; }
        public string Name { get; set; } = "";
        public double Dia { get; set; } = DiaDefault;
        public double Length { get; set; }
        public double EdgeR { get; set; }
        public int CutterCount { get; set; } = 1;
        public int ToolCategory { get; set; } = DbItemDefault;
        public int ToolSubcategory { get; set; } = DbItemDefault;
        public int Substrate { get; set; } = DbItemDefault;
        /// <summary>Maker of the tool (chip)</summary>
        public int Tool_ChipMaker { get; set; } = DbItemDefault;
        public string ModelNo1 { get; set; } = "";
        public string ModelNo2 { get; set; } = "";
        public string ModelNo3 { get; set; } = "";
        public string ModelNo4 { get; set; } = "";
        /// <summary>Tool life in minutes, 0 for none</summary>
        public double LifeTime { get; set; }
        /// <summary>Tool life in cuts, 0 for none</summary>
        public int LifeCount { get; set; }
        public GalleVio.ProcessType ProcessType { get; set; } = GalleVio.ProcessType.None;
        public GalleVio.ToolHeadType ToolHeadType { get; set; } = GalleVio.ToolHeadType.None;
        public bool AngleHeadEnabled { get; set; }

        public int ToolNo => No;
        public string ToolHeadStr => ToolHeadStrOf(IsH);
        public string ToolNoStr => NoToStr(No, IsH);
        /// <summary>The tool number with its diameter ("T3(φ10)", or "T3" + separator + "φ10" with a separator)</summary>
        public string ToolNoStrWithToolDia(string separator = "") => Dia == DiaDefault ? ToolNoStr
            : separator == "" ? $"{ToolNoStr}(φ{Dia})" : $"{ToolNoStr}{separator}φ{Dia}";

        public static string ToolHeadStrOf(bool isH) => isH ? "H" : "T";

        /// <summary>"T12", "H3"; an invalid number gives ""</summary>
        public static string NoToStr(int no, bool isH) => no == InvalidNo ? "" : ToolHeadStrOf(isH) + no;

        /// <summary>The text as the machine's NC takes it: ASCII letters, digits and - _ . only (each other character becomes replacement)</summary>
        public static string StrToMcValidStr(string str, string replacement = "")
        {
            var chars = (str ?? "").Trim();
            var ret = new System.Text.StringBuilder();
            foreach (var c in chars)
            {
                if (c < 128 && (char.IsLetterOrDigit(c) || c == '-' || c == '_' || c == '.'))
                {
                    ret.Append(char.ToUpperInvariant(c));
                }
                else
                {
                    ret.Append(replacement);
                }
            }
            return ret.ToString();
        }

        public override string ToString() => $"{ToolNoStr} {Name}";

        IniFlow<ToolBase> Flow
        {
            get
            {
                var f = new IniFlow<ToolBase>(this);
                f.Add(x => x.No, InvalidNo);
                f.Add(x => x.IsH, false);
                f.Add(x => x.Name, "");
                f.Add(x => x.Dia, DiaDefault);
                f.Add(x => x.Length, 0d);
                f.Add(x => x.EdgeR, 0d);
                f.Add(x => x.CutterCount, 1);
                f.Add(x => x.ToolCategory, DbItemDefault);
                f.Add(x => x.ToolSubcategory, DbItemDefault);
                f.Add(x => x.Substrate, DbItemDefault);
                f.Add(x => x.Tool_ChipMaker, DbItemDefault);
                f.Add(x => x.ModelNo1, "");
                f.Add(x => x.ModelNo2, "");
                f.Add(x => x.ModelNo3, "");
                f.Add(x => x.ModelNo4, "");
                f.Add(x => x.LifeTime, 0d);
                f.Add(x => x.LifeCount, 0);
                f.Add(x => x.ProcessType, GalleVio.ProcessType.None);
                f.Add(x => x.ToolHeadType, GalleVio.ToolHeadType.None);
                f.Add(x => x.AngleHeadEnabled, false);
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
