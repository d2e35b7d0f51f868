using System.Collections.Generic;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.ExcelLinkagePlugin
{
    /// <summary>
    /// Plug-in entry point: the menu item that opens the Excel linkage's screen (MainForm), and the server that
    /// answers the Excel add-in over IPC (RemoteServer, channel "ExcelLinkage") while the viewer runs.
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        /// <summary>The plug-in's string table (Resources/CommonResString.resx)</summary>
        public static class ResStr
        {
            static ResString Table { get; } = new ResString(new ResourceManager("EvlaTix.ExcelLinkagePlugin.Resources.CommonResString", typeof(ViewerPlugin).Assembly));

            public static string Get(string cls, int no) => Table.Get(cls, no);
        }

        internal static string MenuId => nameof(ExcelLinkagePlugin);

        /// <summary>The add-in's calls come here (made at Init)</summary>
        internal static RemoteServer RemoteServer { get; private set; }

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                new MenuItem(ResStr.Get(nameof(ViewerPlugin), 1), ShowForm, Properties.Resources.ExcelLinkage, 9100d, MenuCategory.DataAnalyze, ResStr.Get(nameof(ViewerPlugin), 2), MenuId),
            };
        }

        public override bool Init()
        {
            RemoteServer ??= new RemoteServer();
            return true;
        }

        public override bool Term() => true;

        static void ShowForm() => ViewerPluginBase.Program.Viewer.AddChildForm(new MainForm());
    }
}
