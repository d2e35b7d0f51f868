using System.Collections.Generic;
using EvlaTix.KMLib;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.RemoteDesktopPlugin
{
    /// <summary>The remote operation of a machine's PC: one menu item that opens its screen</summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        /// <summary>Built from the assembly name so it does not clash with other plug-ins' menu ids</summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "RemoteDesktop";

        public static ResString ResStr { get; } = new ResString(new System.Resources.ResourceManager("EvlaTix.RemoteDesktopPlugin.Resources.CommonResString", typeof(ViewerPlugin).Assembly));

        public override bool Init() => true;
        public override bool Term() => true;

        public override IList<MenuItem> GetMenuItems() => new List<MenuItem>
        {
            new MenuItem(ResStr.Get(nameof(ViewerPlugin), 1), () => new RemoteDesktopSeq().Show(), Properties.Resources.RemoteDesktop,
                300d, MenuCategory.McOpe, ResStr.Get(nameof(ViewerPlugin), 2), MenuId),
        };
    }
}
