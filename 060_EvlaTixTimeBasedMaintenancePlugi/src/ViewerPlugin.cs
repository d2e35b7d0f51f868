/*
 * Registers the time-based maintenance screen with the viewer as one menu item, offered only when
 * the server reports accessible machines. Its action creates a new TimeBasedMaintenanceSeq and
 * shows the form. One static Config is shared by every screen opened this way and returned to the
 * host by GetConfig. Each screen copies it in on opening and back on closing, so the screen closed
 * last decides the saved settings.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using System.Collections;
using System.Collections.Generic;
using System.Resources;

namespace EvlaTix.TimeBasedMaintenancePlugin
{
    using EvlaTix.KMLib;
    using EvlaTix.KMV;
    using EvlaTix.ViewerPluginBase;

    public class ViewerPlugin : EvlaTix.ViewerPluginBase.ViewerPluginBase
    {
        /// <summary>表示名称</summary>
        public override string Name => this.GetType().GetAssemblyName();

        /// <summary>メニューID</summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "TimeBasedMaintenance";

        /// <summary>初期化</summary>
        /// <returns></returns>
        public override bool Init()
        {
            return true; // true:成功　false:失敗
        }

        /// <summary>終了</summary>
        /// <returns></returns>
        public override bool Term()
        {
            return true;
        }

        /// <summary>メニューアイテム</summary>
        /// <returns></returns>
        public override IList<MenuItem>? GetMenuItems()
        {
            // Returns null, not an empty list, when no machine is accessible.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) { return null; }

            return new List<MenuItem>()
            {
                new MenuItem(GetResStr(1), ShowForm, Properties.Resources.TimeBasedMaintenance, 2000d, MenuCategory.MaintenanceInspection, GetResStr(2), MenuId),
            };
        }

        /// <summary>画面表示</summary>
        private static void ShowForm()
        {
            // Each click creates a new sequence and form, so several screens can be open at once.
            var seq = new TimeBasedMaintenanceSeq();
            seq.ShowForm();
        }

        /// <summary>画面構成</summary>
        /// <returns></returns>
        public override ConfigBase GetConfig() => Config;

        /// <summary>画面構成</summary>
        internal static Config Config { get; } = new Config();

        /// <summary>汎用のリソース</summary>
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        /// <summary>リソースをキー指定で呼び出す。</summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string GetResStr(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
