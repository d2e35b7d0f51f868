/*
 * Adds one AI-category menu entry to the viewer that opens MenuForm.ShowMenu, with its text taken
 * from the shared ResStr table. The static ResStr and Config are created once for the type, and
 * GetConfig returns that same Config, while Init and Term only report success.
 */
using System.Collections.Generic;

using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

using Ralvero.Common;
using Ralvero.Common.Data;

using EvlaTix.ObjectAiLearnPlugin.Properties;

namespace EvlaTix.ObjectAiLearnPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        // Stringファイル用
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        // 設定データ.
        internal static Config Config { get; } = new Config();

        public override string Name
        {
            get
            {
                //プラグインの名前を返す
                return GetType().GetAssemblyName();
            }
        }

        public override IList<MenuItem> GetMenuItems()
        {
            //AI共有情報アクセス可能でなければ、nullを返す
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) { return null; }

            //メニュー項目の作成
            List<MenuItem> menuItems = new List<MenuItem>() {
                new MenuItem(ResStr2(1), MenuForm.ShowMenu, Properties.Resources.ObjectAiLearn, 300.0, MenuCategory.AI, ResStr2(2), MenuId),
            };
            return menuItems;
        }

        /// <summary>
        /// Fixed string, the same on every read, passed as the item's last argument.
        /// </summary>
        public static string MenuId { get { return "E3F0401A-8FF0-4E2C-A160-AFE6582CDA99"; } }

        /// <summary>
        /// 初期化
        /// </summary>
        public override bool Init()
        {
            return true;
        }

        /// <summary>
        /// 終了
        /// </summary>
        public override bool Term()
        {
            return true;
        }
        
        public override ConfigBase GetConfig() { return Config; }

        /// <summary>
        /// ストリング取得
        /// </summary>
        static string ResStr2(int no)
        {
            // Keys the lookup by the class name, so ResStr2(2) reads entry 2 under ViewerPlugin.
            return ResStr.Get(nameof(ViewerPlugin), no);
        }
    }
}
