using System;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV.CutResultForms
{
    /// <summary>Opens a machine's cut result screen</summary>
    public static class CutResultMixin
    {
        /// <summary>
        /// Reads the cut of the machine that began at the time (its target path) into result and shows it
        /// in a CutResultForm, on the tool of toolNo (-1: all); says so when the server holds no such cut.
        /// </summary>
        public static CutResultForm Show(CutResult result, DateTime beginDate, int toolNo, string mcId)
        {
            var reader = new CutResultFileReader(beginDate);
            var read = Skin.Progress(ResStr(29, nameof(CutResultForm)), () => reader.ReadAll(result, mcId, checkPath: true));
            if (read.Not())
            {
                MsgBox.Show(ResStr(1).FormatStr(reader.LastErrMsg), ResStr(12, nameof(CutResultForm)), MsgBoxButtons.OK, MessageBoxIcon.Exclamation);
                return null;
            }
            var form = new CutResultForm(result, result.TargetPathNo, toolNo, null);
            Program.AddChildForm(form);
            return form;
        }

        /// <summary>Shows the cut of a share file (its first machine, time and tool)</summary>
        internal static CutResultForm Show(CutResult result, DataShareFuncs.ShareConfigs.CutResultFormShareConfig config) =>
            Show(result, config.BeginDate, config.ToolNo, config.McId);

        static string ResStr(int no, string cls = nameof(CutResultMixin)) => Program.ResStr.Get(cls, no);
    }
}
