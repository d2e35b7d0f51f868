/*
 * Connects the welder productivity view to the viewer: it offers a menu entry, opens the view for
 * a given machine and date range, and supplies the view's search sequence. The menu entry needs an
 * accessible machine on the server, and the direct-open path also needs MenuId to be absent from
 * the viewer's disabled menu list. One static Config is shared by every instance.
 */
namespace EvlaTix.WelderProductivityPlugin
{
    using Ralvero.Common;
    using EvlaTix.KMLib;
    using Ralvero.Common.Data;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using EvlaTix.ViewerPluginBase;
    using EvlaTix.KMLib.DataSearchs;
    using EvlaTix.WelderProductivityPlugin.Properties;

    public class ViewerPlugin : EvlaTix.ViewerPluginBase.ViewerPluginBase
    {
        internal static Config Config { get; } = new Config();

        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {

            // Returns null rather than an empty list when no accessible machine exists; each click
            // creates a new WelderProductivitySeq.
            return !Program.Viewer.ServerInfo.AccessableMcExists ? null : new List<MenuItem>{ new MenuItem(ResStr2(1), () => new WelderProductivitySeq().Show(), Properties.Resources.WelderProductivity,
                45, MenuCategory.データ分析, ResStr2(2), MenuId)};
        }

        /// <summary>
        /// Built from the assembly name, so the menu item and the disabled-list check in
        /// WelderProductivitySupport use the same ID.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + @"WelderProductivity";

        public override bool Init() => true;

        public override bool Term() => true;

        public override ConfigBase GetConfig() => Config;

        public override void ShowWelderProductivityForm(string mcId, DateTime fromDate, DateTime toDate)
        {
            // Returns silently when unsupported, so the caller gets no error and no form.
            if (!WelderProductivitySupport)
            {
                return;
            }

            new WelderProductivitySeq().Show(mcId, fromDate, toDate);
        }

        public override bool WelderProductivitySupport => Program.Viewer.ServerInfo.AccessableMcExists && !Program.Viewer.DisableAppMenuIds.Contains(MenuId);

        static string ResStr2(int no) => ResStr.Get(@"ViewerPlugin", no);

        public override IDataSearchSeq NewDataSearchSeq(DataSearchType type)
        {
            if (type == DataSearchType.溶接生産性ビュー) return new WelderProductivitySearchSeq();
            // Any other search type yields null.
            return null;
        }
    }
}
