using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Mc
{
    // The addresses of each block, read by the chip fragmentation programs (EvlaTix.KMVL)
    public partial class McPrgCode : IEnumerable<string>
    {
        public McPrgCode(IEnumerable<string> lines) : this(lines?.ToList())
        {
        }

        /// <summary>The addresses of each block by block (line) number; CalcVariableValues fills it</summary>
        public Dictionary<int, List<McPrgBlockVariableInfo>> VariableValues { get; private set; } = new Dictionary<int, List<McPrgBlockVariableInfo>>();

        public string ValueOrDefault(int index, string defaultValue = null) => index >= 0 && index < Lines.Count ? Lines[index] : defaultValue;

        /// <summary>The size of the program as the NC stores it (Shift-JIS, CR LF line ends), in KB</summary>
        public double GetPrgSize() => System.Math.Round(Ralvero.Common.Data.SJis.Encoding.GetByteCount(string.Join("\r\n", Lines)) / 1024d, 1);

        public IEnumerable<int> Indexes() => Enumerable.Range(0, Lines.Count);

        /// <summary>Reads the addresses (X10.5, F#101, S[#1+2]) of every block; a comment in brackets is skipped</summary>
        public void CalcVariableValues(MachineMajorType majorType)
        {
            VariableValues = Lines.Select((line, i) => (i, vars: McPrgBlockVariableInfo.Parse(line))).ToDictionary(x => x.i, x => x.vars);
        }

        /// <summary>The sequence number of a block ("N0120 G01 X1" gives (true, 120))</summary>
        public static (bool, int) GetSeqNo(string block)
        {
            var m = Regex.Match(block ?? "", @"^\s*N(\d+)");
            return m.Success ? (true, int.Parse(m.Groups[1].Value)) : (false, -1);
        }

        public IEnumerator<string> GetEnumerator() => Lines.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>One address of a block and its value as written: a number or a macro variable (#100, [#1+2])</summary>
    public class McPrgBlockVariableInfo
    {
        public char VariableChar { get; set; }
        public string ValueStr { get; set; } = "";
        public bool ValueIsMcVar => ValueStr.StartsWith("#") || ValueStr.StartsWith("[");
        /// <summary>The number as written (a G or M code, or a value with its point)</summary>
        public double Value => GetValue(1);

        /// <summary>The value in mm: a number without a point is in least input increments (minCoeff mm each); a variable gives 0</summary>
        public double GetValue(double minCoeff)
        {
            if (ValueIsMcVar || double.TryParse(ValueStr, NumberStyles.Float, CultureInfo.InvariantCulture, out var v).Not())
            {
                return 0;
            }
            return ValueStr.Contains(".") ? v : v * minCoeff;
        }

        public static List<McPrgBlockVariableInfo> Parse(string block)
        {
            var text = Regex.Replace(block ?? "", @"\([^)]*\)", "");
            return Regex.Matches(text, @"([A-Z])\s*(#\d+|\[[^\]]*\]|[-+]?(?:\d+\.?\d*|\.\d+))", RegexOptions.IgnoreCase).Cast<Match>()
                .Select(m => new McPrgBlockVariableInfo { VariableChar = char.ToUpperInvariant(m.Groups[1].Value[0]), ValueStr = m.Groups[2].Value })
                .ToList();
        }
    }

    /// <summary>A path's program texts by program name</summary>
    public class PathPrgCodes : Dictionary<string, McPrgCode>
    {
        public PathPrgCodes()
        {
        }

        public PathPrgCodes(Dictionary<string, McPrgCode> items) : base(items ?? new Dictionary<string, McPrgCode>())
        {
        }

        public Dictionary<string, McPrgCode> Items => this;

        /// <summary>The main program is among the changed programs</summary>
        public bool MainUpdated { get; set; }

        public bool ContainsPgName(string prgName) => ContainsKey(prgName);
    }

    /// <summary>Program names and numbers ("O0100" is program 100)</summary>
    public static class McPrgFuncs
    {
        /// <summary>"O100", "O0100" or "100" give 100; a name that is not a program number gives -1</summary>
        public static int PrgNameToNo(string prgName)
        {
            var m = Regex.Match((prgName ?? "").Trim(), @"^O?(\d{1,8})$", RegexOptions.IgnoreCase);
            return m.Success ? int.Parse(m.Groups[1].Value) : -1;
        }

        /// <summary>100 gives "O0100"</summary>
        public static string PrgNoToStr(int prgNo) => "O" + prgNo.ToString("D4");
    }

    /// <summary>The machine's least input increment</summary>
    public static class McMinUnitSeq
    {
        /// <summary>The unit of a coordinate written without a decimal point: 0.001 mm (0.0001 inch)</summary>
        public static double CalcMinCoeff(MachineInfo mc, bool inch, bool metric) => inch ? 0.0001 : 0.001;
    }
}
