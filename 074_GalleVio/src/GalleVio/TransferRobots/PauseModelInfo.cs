/*
 * Holds one pause point for a transfer robot program and saves it to an INI source and loads it
 * back. ReadInner and WriteInner override ConfigBase, and both hand off to an IniFlow that maps
 * each property to an entry with a default value.
 */
using Ralvero.Common.Data;

namespace GalleVio.TransferRobots
{
    public class PauseModelInfo : ConfigBase
    {
        public int ExecOrder { get; set; }

        /// <summary>
        /// PrgNo,BlockNo の2つの項目から、2つの情報が同じかを調べる
        /// </summary>
        public bool EqualsPausePrgInfo(PauseModelInfo modelInfo)
        {
            // The string != compares by value, so "A" and "A" match; a null modelInfo throws here.
            // StyleNo, StationNo and other fields are ignored, so two entries differing only in
            // StationNo count as equal.
            if (PrgNo != modelInfo.PrgNo) { return false; }
            if (BlockNo != modelInfo.BlockNo) { return false; }
            return true;
        }

        private IniFlow<PauseModelInfo> Flow
        {
            get
            {
                // A new mapping is built on each get and bound to this instance; the defaults
                // given here match the property initializers below.
                var flow = new IniFlow<PauseModelInfo>(this);
                flow.Add(x => x.StyleNo, -1);
                flow.Add(x => x.StationNo, -1);
                flow.Add(x => x.BlockNo, -1);
                flow.Add(x => x.PauseComment, "");
                flow.Add(x => x.PrgNo, "");
                flow.Add(x => x.ExecOrder, 0);
                flow.Add(x => x.Id, "");
                flow.Add(x => x.TaskNo, -1);
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        public int StyleNo { get; set; } = -1;

        public int StationNo { get; set; } = -1;

        public int BlockNo { get; set; } = -1;

        public string PauseComment { get; set; } = "";

        public string PrgNo { get; set; } = "";

        public string Id { get; set; } = "";

        public int TaskNo { get; set; } = -1;

    }
}
