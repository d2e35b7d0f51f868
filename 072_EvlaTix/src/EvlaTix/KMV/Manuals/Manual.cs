/*
 * Opens manual pages in a web view supplied by the plugin manager. A form's MenuId is looked up,
 * together with the executable's name, in a list of app manuals fetched from the service and
 * cached with a one-hour refresh. A miss or any lookup failure falls back to the viewer's start
 * page. Relative addresses are completed with the viewer or logger base address before they are
 * shown.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Manuals
{
    class Manual : ManualBase
    {
        #region プロパティ

        /// <summary>
        /// Created lazily by GetUrlByMenuId with a one-hour RefreshInterval, then reused by later
        /// lookups.
        /// </summary>
        Pre<List<AppManual>> PreAppManuals { get; set; }

        #endregion

        public void Show(Form form)
        {
            // Only MDI child forms carry a MenuId; any other form opens the viewer without a
            // specific page.
            if (form is MdiChildFormBase mdiField)
            {
                var m = mdiField.MenuId;
                Show(m);
            }
            else
                ShowViewer();
        }

        public override void Show(string menuId)
        {
            var url = GetUrlByMenuId(menuId);
            Program.AddLog(this.Method(), new { menuId, url }.GetDump());
            if (!url.IsNullOrWhiteSpace())
                ShowViewer(url);
            else
                ShowViewer();
        }

        public override string GetUrlByMenuId(string menuId)
        {
            PreAppManuals ??= new Pre<List<AppManual>>(() =>
            {
                // With no service available the cache holds an empty list, so every lookup returns
                // an empty URL.
                return Program.Service?.GetAppManuals() ?? new();
            })
            {
                RefreshInterval = 1.Hour(),
            };

            try
            {
                // Both MenuId and SoftwareName must match. No match, a null ManualUrl or any
                // exception while loading gives "", which Show turns into the viewer's start page.
                return PreAppManuals.Value
                    .FirstOrDefault(x => x.MenuId == menuId && x.SoftwareName == SoftwareName)
                    ?.ManualUrl ?? "";
            }
            catch { return ""; }
        }

        public string GetUrlByForm(Form form)
        {
            if (form is MdiChildFormBase mdiField)
            {
                var m = mdiField.MenuId;
                return GetUrlByMenuId(m);
            }
            return "";
        }

        /// <summary>
        /// Taken from the executable's file name without extension, so renaming the executable
        /// changes which manual entries match.
        /// </summary>
        string SoftwareName => Application.ExecutablePath.ToFile().NameWithoutExtension();

        public void ShowViewer() => ShowViewer("");

        public void ShowViewer(string url)
        {
            // Relative URLs are joined to the viewer base address; absolute ones pass through
            // unchanged.
            if(url.IsRelativeUri())
                url = "https://viewer-manual.example/" + url;
            Program.PluginMng.ShowWeb(url, ResStr(2));
        }

        public void ShowLogger() => ShowLogger("");

        public void ShowLogger(string url)
        {
            if (url.IsRelativeUri())
                url = "https://logger-manual.example/" + url;
            Program.PluginMng.ShowWeb(url, ResStr(3));
        }

        public void ShowTutorial()
        {
            var url = "?docs=01_%e5%9f%ba%e6%9c%ac%e6%93%8d%e4%bd%9c%e7%b7%a8";
            ShowViewer(url);
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(Manual), no);
    }
}
