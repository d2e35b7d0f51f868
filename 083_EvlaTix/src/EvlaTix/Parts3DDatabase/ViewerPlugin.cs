using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.Parts3DDatabase.Resources;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.Parts3DDatabase
{
    /// <summary>The plug-in's entry: the menu item that opens the parts' 3D database (Parts3D.Show)</summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override bool Init() => true;

        public override bool Term() => true;

        public override string Name => GetType().GetAssemblyName();

        public static Ralvero.Common.ResString ResStr { get; } = new Ralvero.Common.ResString(CommonResString.ResourceManager);

        /// <summary>The ID is the assembly name plus the icon name, so it is unique per plug-in assembly</summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "parts3d_64";

        public override IList<MenuItem> GetMenuItems() => new List<MenuItem>
        {
            new MenuItem(ResStr2(1), Parts3D.Show, Properties.Resources.parts3d_64, 6010, MenuCategory.Tool, ResStr2(2), MenuId)
        };

        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
