/*
 * Registers the spare-parts management plugin with the viewer. It offers a single terminal menu
 * item that opens the management form, and it exposes a static Config and a shared resource-string
 * table.
 */
using EvlaTix.KMLib;
using EvlaTix.ManageSpareParts.Properties;
using System.Collections.Generic;
using ViewerPluginBase = EvlaTix.ViewerPluginBase.ViewerPluginBase;
using Prog = EvlaTix.ViewerPluginBase.Program;
using System.Runtime.CompilerServices;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.ManageSpareParts
{
    public class ViewerPlugin : EvlaTix.ViewerPluginBase.ViewerPluginBase
    {
        internal static Config Config { get; } = new Config();
        public static Ralvero.Common.ResString ResStr { get; } = new Ralvero.Common.ResString(Resources.CommonResString.ResourceManager);
        public override string Name => this.GetType().GetAssemblyName();
        /// <summary>
        /// The assembly name followed by a fixed GUID string.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "2B64A2B3-3157-4EFD-9054-F7748FC49F35";
        public override bool Init() => true;
        public override bool Term() => true;
        
        public override IList<MenuItem> GetMenuItems()
        {
            // No menu item is offered while no accessible Mc exists.
            if (Prog.Viewer.ServerInfo.AccessableMcExists.Not()) return null;

            return new List<MenuItem>
            {
                new MenuItem(GetResStr(1), ShowForm, Properties.Resources.ManageSpareParts, 2400d, MenuCategory.Terminal, GetResStr(2), MenuId)
            };
        }
        /// <summary>
        /// Each menu click builds a new ManageSparePartsSeq.
        /// </summary>
        private static void ShowForm() => new ManageSparePartsSeq().ShowForm();

        public override ConfigBase GetConfig() => Config;

        /// <summary>
        /// Looks up numbered strings under the ViewerPlugin section. Number 1 is the menu caption.
        /// </summary>
        private static string GetResStr(int no) => ResStr.Get(nameof(ViewerPlugin), no);

    }
}
