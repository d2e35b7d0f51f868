/*
 * Plugs the cut result overlay into the viewer: it adds a history menu entry when
 * AccessableMcExists is true, and opens the overlay form from that menu with a one-month default
 * range or from a shared configuration, both only while the menu ID is not disabled.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.CutResultOverlayPlugin.Forms;
using EvlaTix.CutResultOverlayPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.KMV;
using EvlaTix.KMV.DataShareFuncs.ShareConfigs;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;

namespace EvlaTix.CutResultOverlayPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public new static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
        public override string Name => GetType().GetAssemblyName();
        public static string MenuId => "SuperimposeData";
        public override IList<MenuItem> GetMenuItems()
        {
            // Without AccessableMcExists, null is returned instead of any menu items.
            if (!Program.Viewer.ServerInfo.AccessableMcExists) return null;
            return new List<MenuItem>
            {
                new MenuItem(
                    ResStr2(1),ShowForm,Properties.Resources.SuperimposeData,
                    menuId: MenuId, category: MenuCategory.ViewerHistory,
                    positionIndex:30,tooltip: ResStr2(2))
            };
        }

        private void ShowForm()
        {
            CutResultOverlayConfig config = new CutResultOverlayConfig();
            var t = System.DateTime.Today;
            // Starts one calendar month before today at midnight; AddMonths uses the month's last
            // valid day when the same day does not exist.
            config.BeginDate = t.AddMonths(-1);
            config.EndDate = t;
            ShowCutResultOverlay(config);
        }

        /// <summary>
        /// Depends on the viewer's disabled menu list, so disabling this menu ID also blocks
        /// ShowCutResultOverlay and OpenFronShareConfig.
        /// </summary>
        public override bool CutResultOverlaySupport => Program.Viewer.DisableAppMenuIds.Contains(MenuId).Not();

        public override void ShowCutResultOverlay(CutResultOverlayConfig config, bool enableLoadDraw = true)
        {
            if (CutResultOverlaySupport.Not()) return;
            CutResultOverlayForm.Show(config, enableLoadDraw);
        }

        public override void OpenFronShareConfig(DataShareConfigBase config)
        {
            if (CutResultOverlaySupport)
            {
                // Other share config types are ignored; a matching one fills a new form that the
                // viewer takes as a child form.
                if (config is CutResultOverlayShareConfig conf)
                {
                    var form = new CutResultOverlayForm();
                    form.SetConfigFromShare(conf);
                    Program.Viewer.AddChildForm(form);
                }
            }
        }

        /// <summary>
        /// There is nothing to set up or release, so both return success.
        /// </summary>
        public override bool Init() => true;
        public override bool Term() => true;
    }
}
