using EvlaTix.KMLib.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// Asks, before the grouping page downloads the items' values, whether all items' values are read or only the first
    /// OK and NG items' (SearchResult.LimitedValueDownloadCount each), which is faster with many process ends
    /// </summary>
    internal static class ValueDownloadLimitForm
    {
        public static void ShowDialog(SearchResult result)
        {
            var form = new KmSelectForm<bool> { Text = ResStr(1) };
            form.SetItems(new[] { false, true }.ToList(x => new Nameable<bool>(x ? ResStr(3).FormatStr(result.LimitedValueDownloadCount) : ResStr(2), x)));
            form.SelectedValue = result.IsLimitsValueDownloads;
            form.ShowDialogAndDispose();
            if (form.DialogResult.IsCancel()) { return; }
            result.IsLimitsValueDownloads = form.SelectedValue;
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ValueDownloadLimitForm), no);
    }
}
