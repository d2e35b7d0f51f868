using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// Which cuts an image judge runs on: each filter (tool numbers and names, work ids, part
    /// numbers and names, processes, main programs) on or off with its selected values.
    /// </summary>
    public class ImageJudgeFilterConfig : ConfigBase
    {
        public bool ToolNoEnabled { get; set; }
        public List<string> ToolNos { get; set; } = new List<string>();
        public bool ToolNameEnabled { get; set; }
        public List<string> ToolNames { get; set; } = new List<string>();
        public bool WorkIdEnabled { get; set; }
        public List<string> WorkIds { get; set; } = new List<string>();
        public bool WorkPartsNoEnabled { get; set; }
        public List<string> WorkPartsNos { get; set; } = new List<string>();
        public bool WorkPartsNameEnabled { get; set; }
        public List<string> WorkPartsNames { get; set; } = new List<string>();
        public bool ProcessNameEnabled { get; set; }
        public List<string> ProcessNames { get; set; } = new List<string>();
        public bool MainPrgEnabled { get; set; }
        public List<string> MainPrgs { get; set; } = new List<string>();

        public string ToolNosStr => string.Join(", ", ToolNos);
        public string ToolNamesStr => string.Join(", ", ToolNames);
        public string WorkIdsStr => string.Join(", ", WorkIds);
        public string WorkPartsNosStr => string.Join(", ", WorkPartsNos);
        public string WorkPartsNamesStr => string.Join(", ", WorkPartsNames);
        public string ProcessNamesStr => string.Join(", ", ProcessNames);
        public string MainPrgsStr => string.Join(", ", MainPrgs);

        private IniFlow<ImageJudgeFilterConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ImageJudgeFilterConfig>(this);
                flow.Add(x => x.ToolNoEnabled, false);
                flow.Add(x => x.ToolNos, new List<string>());
                flow.Add(x => x.ToolNameEnabled, false);
                flow.Add(x => x.ToolNames, new List<string>());
                flow.Add(x => x.WorkIdEnabled, false);
                flow.Add(x => x.WorkIds, new List<string>());
                flow.Add(x => x.WorkPartsNoEnabled, false);
                flow.Add(x => x.WorkPartsNos, new List<string>());
                flow.Add(x => x.WorkPartsNameEnabled, false);
                flow.Add(x => x.WorkPartsNames, new List<string>());
                flow.Add(x => x.ProcessNameEnabled, false);
                flow.Add(x => x.ProcessNames, new List<string>());
                flow.Add(x => x.MainPrgEnabled, false);
                flow.Add(x => x.MainPrgs, new List<string>());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
