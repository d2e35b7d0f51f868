/*
 * Plugin entry point that adds one Analyze menu item for opening the share-graph form. It also
 * exposes a shared static Config and a ResString that other classes use for localized text.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ToolMakerShareAnalyze.Properties;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ToolMakerShareAnalyze
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        internal static Config Config { get; } = new Config();

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            // Returns null, so no menu item appears, when the server has no accessible machines
            // and is not a tool maker.
            if (!Program.Viewer.ServerInfo.AccessableMcExists&&!Program.Viewer.ServerInfo.IsToolMaker)
                return null;
            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), Show, Properties.Resources.ToolMakerShareAnalyzeMenu, 1000.0, MenuCategory.Analyze, ResStr2(2),MenuId)
            };
        }

        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "ToolMakerShareAnalyzeMenu";


        void Show()
        {
            // Each click creates a new sequence and therefore a new form.
            new ToolMakerShareSeq().Show();
        }

        public override bool Init() => true;
        public override bool Term() => true;

        public override ConfigBase GetConfig() => Config;

        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        /// <summary>
        /// Keys resource lookups with this class's name.
        /// </summary>
        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
