using System;
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Mc
{
    /// <summary>
    /// One block of an NC program's run: the time from its begin to its end log, its program and
    /// block number, and the variables (G, X, F…) read at it.
    /// </summary>
    public class PrgSpan : ConfigBase, IPrgSpanCommon, IDateTimeRange
    {
        public const int InvalidLogNo = -1;

        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        public int BlockNo { get; set; }
        public int LogNo { get; set; } = InvalidLogNo;
        public string PrgName { get; set; } = "";
        /// <summary>The person who ran the block and the sub-process it belongs to</summary>
        public string PersonId { get; set; } = "";
        public string SubProcessName { get; set; } = "";
        /// <summary>The addresses and values of the block (e.g. G 1, X 10.5)</summary>
        public List<PrgVar> Vars { get; set; } = new List<PrgVar>();

        public DateTimeRange Span => new DateTimeRange(BeginDate, EndDate);

        public override string ToString() => $"{PrgName} N{BlockNo} {BeginDate:HH:mm:ss.fff}-{EndDate:HH:mm:ss.fff}";

        IniFlow<PrgSpan> Flow
        {
            get
            {
                var f = new IniFlow<PrgSpan>(this);
                f.Add(x => x.BeginDate, nameof(BeginDate), default(DateTime));
                f.Add(x => x.EndDate, nameof(EndDate), default(DateTime));
                f.Add(x => x.BlockNo, 0);
                f.Add(x => x.LogNo, InvalidLogNo);
                f.Add(x => x.PrgName, "");
                f.Add(x => x.PersonId, "");
                f.Add(x => x.SubProcessName, "");
                f.AddRead(() => Vars = PrgVar.Parse(f.Ini.GetValue(nameof(Vars), "")));
                f.AddWrite(() => f.Ini.SetValue(nameof(Vars), Vars.JoinStr(" ")));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>One address of an NC block and its value ("X10.5")</summary>
    public class PrgVar
    {
        public char VariableChar { get; set; }
        public double Value { get; set; }

        public override string ToString() => VariableChar + Value.ToString(System.Globalization.CultureInfo.InvariantCulture);

        /// <summary>Reads "G1 X10.5 F200"; words that are not an address and a number are skipped</summary>
        public static List<PrgVar> Parse(string words)
        {
            var ret = new List<PrgVar>();
            foreach (var w in (words ?? "").Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                if (w.Length > 1 && char.IsLetter(w[0])
                    && double.TryParse(w.Substring(1), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out var v))
                {
                    ret.Add(new PrgVar { VariableChar = char.ToUpperInvariant(w[0]), Value = v });
                }
            }
            return ret;
        }
    }
}
