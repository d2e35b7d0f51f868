using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using GalleVio;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.Mc
{
    // The members the viewer's load equalizing reads of a program
    public partial class McPrgCode
    {
        /// <summary>The block without its comments in brackets</summary>
        public static string RemoveComment(string block) => Regex.Replace(block ?? "", @"\([^)]*\)", "");

        /// <summary>The address letters of a block</summary>
        public List<char> GetVarChar(int blockNo) => McPrgBlockVariableInfo.Parse(ValueOrDefault(blockNo, "")).Select(x => x.VariableChar).ToList();

        /// <summary>The G codes of a block (G01 gives 1); chrPos is where the reading ended in the block</summary>
        public List<double> GetGcodes(int blockNo, MachineMajorType majorType, ref int chrPos, bool modal)
        {
            var vars = McPrgBlockVariableInfo.Parse(ValueOrDefault(blockNo, ""));
            chrPos = RemoveComment(ValueOrDefault(blockNo, "")).Length;
            return vars.Where(x => x.VariableChar == 'G').Select(x => x.Value).ToList();
        }

        /// <summary>How many times load equalizing rewrote the program: the number of its "(SELSAREN-TELNEFENnn@…)" header, 0 without one</summary>
        public int GetEqualizeTimes()
            => Lines.Select(x => Regex.Match(x, @"\(SELSAREN-TELNEFEN(\d+)@")).Where(m => m.Success).Select(m => int.Parse(m.Groups[1].Value)).DefaultIfEmpty(0).Max();

        /// <summary>The program's start row ("O…" or "&lt;name&gt;"), -1 without one</summary>
        public int GetPrgRow() => Lines.FindIndex(x => Regex.IsMatch(x, @"^\s*(O\d+|<)"));

        /// <summary>The program information comments ("(KEY=value)") after the start row, by key</summary>
        public Dictionary<string, int> PrgCodeInfoRows { get; } = new Dictionary<string, int>();

        public void SetPrgCodeInfos(MachineMajorType majorType, List<PartsNoFormat> formats)
        {
            PrgCodeInfoRows.Clear();
            for (var i = GetPrgRow() + 1; i < Count; i++)
            {
                var m = Regex.Match(Lines[i], @"^\s*\(([^=()]+)=[^)]*\)\s*$");
                if (m.Success.Not()) { break; }
                PrgCodeInfoRows[m.Groups[1].Value] = i;
            }
        }
    }

    public static class PrgCodesMixIn
    {
        public static PathPrgCodes GetPathCodes(this List<PathPrgCodes> codes, int pathNo) => codes[pathNo];

        /// <summary>The programs of the spans that the path holds, by name</summary>
        public static SortedDictionary<string, McPrgCode> FindCodes(this ICutResult result, IEnumerable<PrgSpan> spans, int pathIndex)
        {
            var codes = result.PrgCodes.ElementAtOrDefault(pathIndex) ?? new PathPrgCodes();
            return new SortedDictionary<string, McPrgCode>(spans.Select(x => x.PrgName).Distinct().Where(codes.ContainsKey).ToDictionary(x => x, x => codes[x]));
        }
    }
}
