// The change file of a process's program changes (McPrgChangeData: its config bytes travel in SearchDwhMcPrgChangeResult),
// shared by the program change history (part 050) that reads it and the server that writes it.
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.McPrgChangeFuncs
{
    /// <summary>How a program row differs between before and after a change (None: a blank row that aligns the two sides)</summary>
    public enum ProgramChangeType
    {
        None,
        Equal,
        Delet,
        Add,
    }

    /// <summary>One program row: its index in its own version of the program, its text and how it changed</summary>
    public class McPrgChangeDataRow : ConfigBase
    {
        public int RowNo { get; set; }
        public string Row { get; set; } = "";
        public ProgramChangeType ChangeType { get; set; }

        private IniFlow<McPrgChangeDataRow> Flow => new IniFlow<McPrgChangeDataRow>(this)
            .Add(x => x.RowNo, 0)
            .Add(x => x.Row, "")
            .Add(x => x.ChangeType, ProgramChangeType.None);

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>
    /// The change of one program: the rows deleted from the program before (their indexes there) and the rows added
    /// in the program after (their indexes there); BefoRows and AftRows are the two sides of its diff view.
    /// </summary>
    public class McPrgChangeDataChild : ConfigBase
    {
        public string Name { get; set; } = "";
        public List<McPrgChangeDataRow> BefDeleteRows { get; set; } = new List<McPrgChangeDataRow>();
        public List<McPrgChangeDataRow> AftAddRows { get; set; } = new List<McPrgChangeDataRow>();
        public List<McPrgChangeDataRow> BefoRows { get; set; } = new List<McPrgChangeDataRow>();
        public List<McPrgChangeDataRow> AftRows { get; set; } = new List<McPrgChangeDataRow>();

        /// <summary>The largest row index of the diff view's rows (0 when it has none)</summary>
        public int GetMaxRowNo() => BefoRows.Concat(AftRows).Select(x => x.RowNo).DefaultIfEmpty(0).Max();

        /// <summary>
        /// Lays the changes out side by side: each run of changes, deleted rows on the before side and added rows on
        /// the after side, the shorter side filled with blank rows. A deleted row and an added row belong to one run
        /// when the rows between them and the previous change are the same number on both sides.
        /// </summary>
        public void MakeDisplayRows()
        {
            BefoRows = new List<McPrgChangeDataRow>();
            AftRows = new List<McPrgChangeDataRow>();
            var deletes = BefDeleteRows.OrderBy(x => x.RowNo).ToList();
            var adds = AftAddRows.OrderBy(x => x.RowNo).ToList();
            int d = 0, a = 0, offset = 0; // offset: an after index less its before index in the unchanged rows
            while (d < deletes.Count || a < adds.Count)
            {
                // The next run starts at the earlier change, seen as a before index
                var start = Math.Min(d < deletes.Count ? deletes[d].RowNo : int.MaxValue, a < adds.Count ? adds[a].RowNo - offset : int.MaxValue);
                var runDeletes = new List<McPrgChangeDataRow>();
                var runAdds = new List<McPrgChangeDataRow>();
                while (d < deletes.Count && deletes[d].RowNo == start + runDeletes.Count) runDeletes.Add(deletes[d++]);
                while (a < adds.Count && adds[a].RowNo == start + offset + runAdds.Count) runAdds.Add(adds[a++]);
                for (int i = 0; i < Math.Max(runDeletes.Count, runAdds.Count); i++)
                {
                    BefoRows.Add(Side(runDeletes, i, ProgramChangeType.Delet));
                    AftRows.Add(Side(runAdds, i, ProgramChangeType.Add));
                }
                offset += runAdds.Count - runDeletes.Count;
            }
        }

        static McPrgChangeDataRow Side(List<McPrgChangeDataRow> rows, int i, ProgramChangeType type) => i < rows.Count
            ? new McPrgChangeDataRow { RowNo = rows[i].RowNo, Row = rows[i].Row, ChangeType = type }
            : new McPrgChangeDataRow { ChangeType = ProgramChangeType.None };

        private IniFlow<McPrgChangeDataChild> Flow
        {
            get
            {
                var f = new IniFlow<McPrgChangeDataChild>(this).Add(x => x.Name, "");
                f.AddChildConfigList(() => BefDeleteRows, nameof(BefDeleteRows));
                f.AddChildConfigList(() => AftAddRows, nameof(AftAddRows));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }

    /// <summary>The program changes found at one process: the path (its index) and each changed program</summary>
    public class McPrgChangeData : ConfigBase
    {
        public int PathNo { get; set; }
        public List<McPrgChangeDataChild> Infos { get; set; } = new List<McPrgChangeDataChild>();

        /// <summary>Builds each changed program's diff view rows from its stored changes</summary>
        public void ValidateDisplayData() => Infos.ForEach(x => x.MakeDisplayRows());

        private IniFlow<McPrgChangeData> Flow
        {
            get
            {
                var f = new IniFlow<McPrgChangeData>(this).Add(x => x.PathNo, 0);
                f.AddChildConfigList(() => Infos, nameof(Infos));
                return f;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
