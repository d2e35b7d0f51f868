/*
 * Registers the work-environment andon as a viewer plugin. It offers one menu entry that opens an
 * AndonSeq window and empties its temp folder at initialisation. It also holds the static ResStr
 * and Config shared by the rest of the plugin: ResStr reads the CommonResString resources, and
 * WbgtLevelMixIn uses it for localised level names.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.WorkEnvironmentAndonPlugin.Properties;
using EvlaTix.WorkEnvironmentAndonPlugin.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>
    /// プラグインクラス
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        /// <summary>
        /// プラグイン名取得
        /// </summary>
        /// <returns>プラグイン名</returns>
        public override string Name => GetType().GetAssemblyName();


        /// <summary>
        /// メニュー情報リスト取得
        /// </summary>
        public override IList<MenuItem> GetMenuItems()
        {
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null; //main.cfgにてサーバへの接続が指定されず、PC設備のみの状態
            // The menu text and description are the ViewerPlugin_1 and ViewerPlugin_2 resource
            // strings, read through ResStr2.
            return new List<MenuItem>() {
			   new MenuItem(ResStr2(1), ShowForm, Properties.Resources.wbgt, 31000, MenuCategory.Menu, ResStr2(2), MenuId)
            };
        }

        public static string MenuId => "WorkEnvironmentAndonPlugin";

        public override bool Init()
        {
            // Emptied on every initialisation, so files that an earlier session wrote there are
            // removed.
            ClearTempFiles();

            return true;
        }


        private void ClearTempFiles()
        {
            TempFolder.ToDir().Clear();
        }

        public static string TempFolder => Program.Viewer.TempPath + @"\WorkEnvironmentAndon";

        public override bool Term()
        {
            return true;
        }

        public void ShowForm()
        {
            // Each call opens a new, non-modal window, so several can be open at once.
            var frm = new AndonSeq();
            frm.Show();
        }

        public override ConfigBase GetConfig()
        {
            return Config;
        }


        /// <summary>
        /// Hides the base class member, so code that refers to ViewerPlugin.ResStr reads this
        /// plugin's own resources.
        /// </summary>
        public new static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        internal static Config Config { get; } = new Config();
        /// <summary>
        /// Looks up the entry keyed by "ViewerPlugin" and the given number; for example, ResStr2(1)
        /// gives the menu text.
        /// </summary>
        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
