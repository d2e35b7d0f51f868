using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;

namespace EvlaTix.InHouseAppEditorPlugin
{
    /// <summary>
    /// Plug-in entry point: the menu item that opens the in-house app list (MainForm).
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        internal static string MenuId => nameof(InHouseAppEditorPlugin);

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                new MenuItem(ResStr2(1), ShowForm, Properties.Resources.InHouseAppEditor, 5100d, MenuCategory.Setting, ResStr2(2), MenuId),
            };
        }

        public override bool Init() => true;

        public override bool Term() => true;

        static void ShowForm() => new MainForm().ShowDialogAndDispose();

        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
