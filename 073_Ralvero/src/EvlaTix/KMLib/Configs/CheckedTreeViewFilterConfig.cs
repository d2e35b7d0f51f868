using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>The filter of a checked tree of machines or devices: whether it is used</summary>
    public class CheckedTreeViewFilterConfig : ConfigBase
    {
        public bool Use { get; set; }

        /// <summary>The text the names shown must hold</summary>
        public string Text { get; set; } = "";

        private IniFlow<CheckedTreeViewFilterConfig> Flow
        {
            get
            {
                var ret = new IniFlow<CheckedTreeViewFilterConfig>(this);
                ret.Add(x => x.Use, false);
                ret.Add(x => x.Text, "");
                return ret;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
