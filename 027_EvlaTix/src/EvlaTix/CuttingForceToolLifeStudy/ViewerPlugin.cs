/*
 * Registers the study as a viewer plugin. It exposes one menu item that opens the study form,
 * shares the resource lookup, and keeps the default search condition, which the host receives
 * through GetConfig.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.CuttingForceToolLifeStudy.Properties;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using System.Collections.Generic;

namespace EvlaTix.CuttingForceToolLifeStudy
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        /// <summary>
        /// Seq reads this when a form opens and writes it through SetDefaultCondition.
        /// </summary>
        internal static Config DefaultCondition { get; set; } = new Config();

        public override bool Init() => true;
        public override bool Term() => true;
        public override ConfigBase GetConfig() => DefaultCondition;

        public static string MenuId => nameof(CuttingForceToolLifeStudy);
        public override string Name => GetType().GetAssemblyName();  // プラグイン名

        /// <summary> 追加するメニューアイテムの一覧を取得します。</summary>
        public override IList<MenuItem> GetMenuItems()
        {
            // The label and tooltip are entries 1 and 2 under this class's name; each click runs
            // Seq.ShowForm and opens a new form.
            var ret = new List<MenuItem>()
            {
                new MenuItem(ResStr2(1), ShowForm, Properties.Resources.CutForceStydy ,2000, MenuCategory.Stydy, ResStr2(2), MenuId),
            };
            return ret;
        }


        private void ShowForm() => Seq.ShowForm();

        private static string ResStr2(int no) { return ResStr.Get(nameof(ViewerPlugin), no); }
    }
}
