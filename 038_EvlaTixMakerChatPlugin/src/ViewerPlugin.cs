using System.Collections.Generic;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.MakerChatPlugin
{
    /// <summary>Plug-in entry point: the menu item that opens the chat with the makers</summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.MakerChatPlugin.Resources.CommonResString", typeof(ViewerPlugin).Assembly));

        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "MakerChat";

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>
            {
                new MenuItem(MenuName, ShowForm, Properties.Resources.MakerChat, 5200d, MenuCategory.Normal, ResStr.Get(nameof(ViewerPlugin), 1), MenuId),
            };
        }

        /// <summary>
        /// ChatSeq.GetName's text, read without touching ChatSeq: its form (WPF in an ElementHost) cannot load under
        /// Mono, and the menu is built for every plug-in at the viewer's start
        /// </summary>
        static string MenuName => ResStr.Get(nameof(ChatSeq), Program.Viewer.ServerInfo.IsMachineMaker ? 3 : 4);

        public override bool Init() => true;
        public override bool Term() => true;

        void ShowForm() => new ChatSeq().Show();
    }
}
