/*
 * Registers the vibration stability limit line screen as a viewer plugin: it offers one menu item
 * that opens the screen, and holds the shared static Config and resource strings used across the
 * plugin. The host gets Config through GetConfig, and each MainSeq copies it on creation and
 * writes it back when its form closes.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using JetBrains.Annotations;
using GalleVio.ServiceArgses;
using static EvlaTix.KMLib.MenuCategory;

namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// 振動安定限界線のビューアプラグイン
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        /// <summary>
        /// プラグイン名
        /// </summary>
        public override string Name => GetType().GetAssemblyName();

        /// <summary>
        /// メニュー項目取得 アクセス可能な設備がない場合は、メニュー表示しない
        /// </summary>
        /// <returns>メニューアイテム一覧</returns>
        public override IList<MenuItem> GetMenuItems()
        {
            // With no accessible machine the method returns null instead of an empty list, and no
            // menu item is offered.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
                return null;

            // Both texts come from the resource strings under the ViewerPlugin name, and MenuId is
            // the assembly name, the same value as Name.
            return new List<MenuItem> { new MenuItem(ResStr2(1), ShowForm, Properties.Resources.VibrationStabilityLimitLine, 5000, Other, ResStr2(2), MenuId) };
        }

        /// <summary>
        /// メニューID
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName();

        /// <summary>
        /// 初期化処理
        /// </summary>
        /// <returns>初期化成功したかどうか</returns>
        public override bool Init()
        {
            return true;
        }

        /// <summary>
        /// 終了処理
        /// </summary>
        /// <returns>終了処理成功したかどうか</returns>
        public override bool Term()
        {
            return true;
        }

        /// <summary>
        /// 専用画面を表示する
        /// </summary>
        public new void ShowForm()
        {
            // Each click builds a new MainSeq; when ActivateMdiChild<MainForm> returns true, that
            // instance loads nothing and is not kept.
            new MainSeq().ShowForm();
        }

        /// <summary>
        /// リソース文字列取得
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>文字列</returns>
        [NotNull]
        private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        /// <summary>
        /// リソースファイルの文字列
        /// </summary>
        [NotNull]
        public static ResString ResStr { get; } =
            new ResString(Resources.CommonResString.ResourceManager);

        /// <summary>
        /// 設定
        /// </summary>
        [NotNull]
        internal static Config Config { get; } = new Config();

        /// <inheritdoc/>
        public override ConfigBase GetConfig() => Config;
    }
}
