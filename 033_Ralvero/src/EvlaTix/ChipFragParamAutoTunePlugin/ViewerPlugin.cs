using System.Collections.Generic;
using System.Windows.Forms;
using MenuItem = EvlaTix.KMLib.MenuItem;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ChipFragParamAutoTunePlugin
{
    /// <summary>
    /// The auto-tune plug-in: its menu item opens the wizard, and the chip-fragmentation screen opens
    /// it through ShowChipFragAutoTuneFormWithConfig.
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        public static string MenuId => "1B7C37E5-5F0D-4C52-9C1B-33A7C2F0E033";

        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        /// <summary>One settings object, shared by every wizard and returned by GetConfig</summary>
        internal static Config Config { get; } = new Config();

        public static PrgCondition DefaultCondition => Config.PrgCondition;

        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        public static bool ShowConfirmIsOk(string msg) =>
            MsgBox.Show(msg, ResStr2(1), MsgBoxButtons.OkCancel, MessageBoxIcon.Question).IsOk();

        public override IList<MenuItem> GetMenuItems()
        {
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;
            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), () => ChipFragAutoTuneSeq.ShowForm(), null, 1210, MenuCategory.TopMenu, ResStr2(2), MenuId)
            };
        }

        public override ConfigBase GetConfig() => Config;

        public override bool Init() => true;

        public override bool Term() => true;

        public override bool ChipFragAutoTuneMenuEnabled => Program.Viewer.DisableAppMenuIds.Contains(MenuId).Not();

        public override void ShowChipFragAutoTuneFormWithConfig(ChipFragmentCondition config) => ChipFragAutoTuneSeq.ShowForm(config);
    }
}
