using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMLib.Mc.PrgCommentInfos
{
    /// <summary>The check of the programs written out</summary>
    public static class McPgCheckSeq
    {
        /// <summary>
        /// Whether to go on writing the programs, and the comment of the part and process to add to the cut's main program when
        /// it is among them and does not name its part yet (asked: Yes adds it, No writes without, Cancel stops)
        /// </summary>
        public static (bool, OutPgCommentInfo) CheckPrgCommentInfo(IWin32Window owner, bool ask, List<string> prgNames, ICutResult result, WorkMaterialSelectArgs workEdit)
        {
            var info = result.GetProcessInfo();
            var main = result.MainPrgName;
            var codes = result.PrgCodes.ElementAtOrDefault(result.TargetPathNo);
            if (ask.Not() || prgNames.Contains(main).Not() || codes == null || codes.ContainsKey(main).Not() || info.PartsNum.IsNullOrEmpty()
                || codes[main].Lines.Any(x => x.Contains("(" + info.PartsNum)))
            {
                return (true, null);
            }
            var comment = $"({info.PartsNum},{info.ProcessName})";
            switch (MsgBox.Show(string.Format(App.ResStr.Get(nameof(McPgCheckSeq), 1), main, comment), "", MsgBoxButtons.YesNoCancel))
            {
                case MsgBoxButtons.Yes: return (true, new OutPgCommentInfo { OutPgName = main, Comments = { comment } });
                case MsgBoxButtons.No: return (true, null);
                default: return (false, null);
            }
        }
    }
}
