using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace GalleVio.Ai
{
    /// <summary>The AI learning result picker the learning wizard and the viewer's searches share</summary>
    public static class LearningResultInfoMixIn
    {
        /// <summary>
        /// Lists the server's learning results (for a test, only the finished ones) with the one of the key chosen;
        /// the one picked, or null when none is or the user cancels.
        /// </summary>
        public static LearningResultInfo Select(IWin32Window owner, LearningResultKey key, bool forTest) =>
            Select(owner, x => x.Id == key.Id, null, forTest);

        /// <summary>As Select: the one of the machine and display name chosen; filter (null: all) leaves out others</summary>
        public static LearningResultInfo Select(IWin32Window owner, string mcId, string displayName, System.Func<LearningResultInfo, bool> filter, bool forTest) =>
            Select(owner, x => x.Mc?.McId == mcId && x.DisplayName == displayName, filter, forTest);

        static LearningResultInfo Select(IWin32Window owner, System.Func<LearningResultInfo, bool> current, System.Func<LearningResultInfo, bool> filter, bool forTest)
        {
            var infos = PluginHost.Service.GetAiLearningResultInfos().Where(x => (!forTest || x.IsCompleted) && (filter == null || filter(x))).ToList();
            var form = new KmSelectForm<LearningResultInfo>();
            form.SetItems(infos.Select(x => new KmSelectFormItem<LearningResultInfo>($"{x.Name} {x.No} [{x.Mc?.Name}] {x.StatusText}", x)));
            form.SelectedValue = infos.FirstOrDefault(current);
            form.ShowDialogAndDispose(owner);
            return form.DialogResult.IsCancel() ? null : form.SelectedValue;
        }
    }
}
