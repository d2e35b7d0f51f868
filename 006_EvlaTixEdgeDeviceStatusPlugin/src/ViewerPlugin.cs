/*
 * Registers the plugin with the viewer. Its single menu item opens a new StatusForm as a child
 * window, and ShowEdgeDeviceAndonForm opens an andon window for the given device ids. The static
 * ResStr over CommonResString supplies localized text here and in StatusSeq. Init empties the
 * plugin's temp folder.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.EdgeDeviceStatusPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        /// <summary>
        /// This is a subfolder of the viewer's temp path, and ClearTempFiles empties it on every
        /// Init.
        /// </summary>
        public static string TempFolder => Program.Viewer.TempPath + "\\EdgeDeviceStatus";

        internal static string MenuId => nameof(EdgeDeviceStatusPlugin);

        /// <summary>
        /// プラグインの名称
        /// </summary>
        public override string Name => GetType().GetAssemblyName();

        /// <summary>
        /// メニュー項目を新規に増やしたときのスロット定義
        /// </summary>
        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                new MenuItem(ResStr2(1), ShowForm, Properties.Resources.EdgeDeviceStatus, 5001d, MenuCategory.ステータス表示_プラグイン, ResStr2(2), MenuId),
            };
        }

        /// <summary>
        /// プラグイン初期化
        /// </summary>
        /// <returns>成功ならtrue 失敗ならfalse</returns>
        public override bool Init()
        {
            ClearTempFiles();
            return true;
        }

        /// <summary>
        /// プラグイン後処理
        /// </summary>
        /// <returns>成功ならtrue 失敗ならfalse</returns>
        public override bool Term()
        {
            return true;
        }

        void ShowForm()
        {
            // Each menu click builds a separate form, so earlier forms are not reused.
            var form = new StatusForm();
            Program.Viewer.AddChildForm(form);
        }

        public override void ShowEdgeDeviceAndonForm(List<string> edgeDeviceIds)
        {
            var seq = new Andons.AndonSeq();
            seq.Show(edgeDeviceIds);
        }

        void ClearTempFiles()
        {
            TempFolder.ToDir().Clear();
        }

        static string ResStr2(int no)
        {
            // Texts are looked up by the group "ViewerPlugin" plus a number, the same scheme
            // StatusSeq uses with its own group name.
            return ResStr.Get("ViewerPlugin", no);
        }
    }
}
