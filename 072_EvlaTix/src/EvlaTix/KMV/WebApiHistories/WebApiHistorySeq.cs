/*
 * Supplies the Viewer's hooks for web API history. The active MDI child is returned only once the
 * main form reports loaded. History items come from the base class, then get personal info from
 * the app config and the app name "Viewer".
 */
using GalleVio;
using GalleVio.AzureDb;
using System.Windows.Forms;

namespace EvlaTix.KMV.WebApiHistories
{
    internal class WebApiHistorySeq : KMLib.WebApiHistories.WebApiHistorySeqBase
    {
        protected override Control GetActiveMdiChild()
        {
            // A null main form also fails this comparison, so null is returned.
            if (Program.MainForm?.IsLoaded != true)
            {
                return null;
            }

            return Program.MainForm?.ActiveMdiChild;
        }

        protected override WebApiHistoryItem CreateHistoryItem(Ralvero.Valvario.KMC.WebServiceExecuteArgs args)
        {
            // Viewer, Client　固有の項目のみ文字列で入力
            WebApiHistoryItem historyItem = base.CreateHistoryItem(args);
            // 共通項目の適用
            historyItem.CopyPersonalInfoFrom(Program.Config.App);
            // アプリ名
            historyItem.AppName = "Viewer";

            return historyItem;
        }
    }
}
