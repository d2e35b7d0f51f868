using System.Collections.Generic;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.McDocumentPlugin
{
    /// <summary>
    /// Plug-in entry point: the menu item that opens the machine manuals (McDocumentSeq).
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        /// <summary>The plug-in's string table (Resources/CommonResString.resx)</summary>
        public static class ResStr
        {
            static ResString Table { get; } = new ResString(new ResourceManager("EvlaTix.McDocumentPlugin.Resources.CommonResString", typeof(ViewerPlugin).Assembly));

            public static string Get(string cls, int no) => Table.Get(cls, no);
        }

        internal static string MenuId => nameof(McDocumentPlugin);

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                new MenuItem(ResStr.Get(nameof(ViewerPlugin), 1), ShowForm, Properties.Resources.McDocument, 5200d, MenuCategory.機械管理, ResStr.Get(nameof(ViewerPlugin), 2), MenuId),
            };
        }

        public override bool Init() => true;

        public override bool Term() => true;

        static void ShowForm() => new McDocumentSeq().Show();
    }
}
