/*
 * Import settings: an enabled flag, the CSV column number for each column type, the folder to
 * read, the target machines, and a match string for each machine ID. An IniFlow maps these fields
 * to INI keys with defaults. ValidateMcConfig drops machine entries that are not in a given list
 * of IDs.
 */
namespace EvlaTix.ScheduleRegistrationPlugin
{
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;

    using EvlaTix.ViewerPluginBase;
    using Ralvero.Common.Data;

    using IDict = System.Collections.Generic.IDictionary<CsvColumnType, int>;

    internal class ImportConfig : ConfigBase
    {
        public bool Enabled { get; set; }
        public Dictionary<CsvColumnType, int> CsvClmNos { get; set; }
        public string TargetFolder { get; set; } = "";
        public List<string> TargetMcs { get; set; } = new List<string>();
        public Dictionary<string, string> McMatchStrs { get; set; } = new Dictionary<string, string>();

        public ImportConfig()
        {
            CsvClmNos = new Dictionary<CsvColumnType, int>();
            // Seeds an entry for every column type with its DefaultClmNo, so a new instance covers
            // each column type.
            CsvClmNos.Initialize(CsvColumnTypeMixin.GetAll(), x => x.DefaultClmNo());
        }

        #region Private properties

        internal static Range<int> ClmNoRange
        {
            get { return new Range<int>(1, 100); }
        }
        #endregion

        #region IIniRW メンバ

        private IniFlow<ImportConfig> Flow
        {
            get
            {
                var ret = new IniFlow<ImportConfig>(this);

                ret.Add(x => x.Enabled, false);
                ret.Add(x => x.TargetFolder, Path.Combine(Program.Viewer.DocPath, "ScheduleCsv"));
                ret.Add(x => x.TargetMcs, new List<string>());
                ret.Add(x => x.McMatchStrs, new Dictionary<string, string>());

                // Each column number is stored under a CsvClmNos sub-key named after its column
                // type, with DefaultClmNo as the default; the keys are copied to a list before the
                // loop.
                ret.AddActionWithSubKey(nameof(CsvClmNos), () =>
                {
                    foreach (CsvColumnType key in CsvClmNos.Keys.ToList())
                    {
                        ret.Add(x => x.CsvClmNos[key], key.ToString(), key.DefaultClmNo());
                    }
                });

                return ret;
            }
        }
        protected override bool ReadInner(IniBase ini) =>
            Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) =>
           Flow.Write(ini, all);
        #endregion

        public void ValidateMcConfig(List<string> mcIds)
        {
            // Intersect also removes duplicates: [A, B, A] with access to A only becomes [A].
            TargetMcs = TargetMcs.Intersect(mcIds).ToList();
            McMatchStrs = McMatchStrs.Where(x => mcIds.Contains(x.Key)).ToDictionary(x => x.Key, x => x.Value);
        }
    }
}
