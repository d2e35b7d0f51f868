/*
 * Plugs the maintenance dashboard into the viewer through one menu entry. The entry appears only
 * when the server reports accessible machines. Each click builds a new McMaintenanceDashboardSeq,
 * which copies the static Config on open and writes it back on close. Strings come from a
 * ResString over CommonResString, looked up by class name and number.
 */
using System.Collections.Generic;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;
using Ralvero.Common;
using EvlaTix.McMaintenanceDashboardPlugin;
using EvlaTix.KMLib;
using EvlaTix.McMaintenanceDashboardPlugin.Resources;

namespace EvlaTix.McMaintenanceDashboardPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        #region 関連情報

        /// <summary>
        /// The name comes from the assembly, so renaming the assembly changes it.
        /// </summary>
        public override string Name { get { return GetType().GetAssemblyName(); } }

        /// <summary>
        /// メニューアイテムID
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "8BBC7DEA-BC17-4C9A-9026-89A0064B6544";

        #region 設定情報

        /// <summary>
        /// A single static instance is shared by every dashboard opened during the session and is
        /// also returned by GetConfig.
        /// </summary>
        internal static Config Config { get; } = new Config();

        #endregion 設定情報

        public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

        #endregion

        #region ViewerPlugin

        /// <summary>
        /// 初期化
        /// </summary>
        /// <returns>処理結果 (true : 成功 false : 失敗)</returns>
        public override bool Init()
        {
            return true;
        }

        /// <summary>
        /// 終了処理
        /// </summary>
        /// <returns>処理結果 (true : 成功 false : 失敗)</returns>
        public override bool Term()
        {
            return true;
        }

        /// <summary>
        /// メニューアイテムを取得する
        /// </summary>
        /// <returns>メニューアイテムのリスト</returns>
        public override IList<MenuItem> GetMenuItems()
        {
            // Returns null rather than an empty list when no accessible machine exists.
            if (!Program.Viewer.ServerInfo.AccessableMcExists)
                return null;

            return new List<MenuItem>
            {
                new MenuItem(GetResStr(1), ShowForm, Properties.Resources.McMaintenanceDashboard, 2600, MenuCategory.McOpe, GetResStr(2), MenuId)
            };
        }

        /// <summary>
        /// A fresh Seq on every call gives each opened dashboard its own form and working config.
        /// </summary>
        private static void ShowForm() => new McMaintenanceDashboardSeq().ShowForm();

        #endregion

        /// <summary>
        /// 共通設定情報
        /// </summary>
        /// <returns></returns>
        public override ConfigBase GetConfig() => Config;

        /// <summary>
        /// Builds keys from this class's name, so GetResStr(1) reads the first ViewerPlugin string.
        /// </summary>
        private static string GetResStr(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    }
}
