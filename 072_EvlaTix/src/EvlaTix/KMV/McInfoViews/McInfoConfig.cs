/*
 * Holds a list of ids kept in an INI section; reading and writing both go through a freshly built
 * flow, and validation removes duplicates, with a stricter check that rejects an empty list.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common;

namespace EvlaTix.KMV.McInfoViews
{
    class McInfoConfig : ConfigBase
    {
        public List<string> McIds { get; set; } = new List<string>();

        public McInfoConfig() {
            Clear();
        }

        /// <summary>
        /// Rebuilt on every access; binds McIds with an empty-list default.
        /// </summary>
        IniFlow<McInfoConfig> Flow {
            get {
                var flow = new IniFlow<McInfoConfig>(this);
                flow.AddSection("McInfoConfig");
                flow.Add(x => x.McIds, new List<string>());
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all) {
            return Flow.Write(ini, all);
        }

        public override void Validate() {
            // For example, ["A","B","A"] keeps A and B once each.
            McIds = McIds.Distinct().ToList();
        }

        public void ValidateAll() {
            Validate();
            // Checked after deduplication, so a list of only repeats still passes.
            if(McIds.IsNullOrEmpty()) {
                Program.ThrowException(ResStr(1));
            }
        }

        static string ResStr(int no) {
            return Program.ResStr.Get("McInfoConfig", no);
        }
    }
}
