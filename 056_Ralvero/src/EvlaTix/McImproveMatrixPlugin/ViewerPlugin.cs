/*
 * Registers the plugin with the viewer. It exposes a shared resource lookup and a single shared
 * Config, offers one menu entry that opens the matrix window, and supplies a data-search sequence
 * only for the McImprove type.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.ViewerPluginBase;
using EvlaTix.McImproveMatrixPlugin.Properties;
using EvlaTix.McImproveMatrixPlugin.Resources;
using GalleVio.ServiceArgses;
using System.Collections.Generic;

namespace EvlaTix.McImproveMatrixPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(CommonResString.ResourceManager);

        internal static Config Config { get; } = new Config();
        public override string Name => GetType().GetAssemblyName();

        #region public

        public override IList<MenuItem> GetMenuItems()
        {
            // Without any accessible machine the plugin offers no menu at all, returning null
            // rather than an empty list.
            if (!Program.Viewer.ServerInfo.AccessableMcExists) return null;

            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), ShowForm, Properties.Resources.McMatrixMenu,7000, MenuCategory.Kaizen, ResStr2(2), MenuId)
            };
        }

        /// <summary>
        /// The assembly name is prefixed to the fixed suffix, so the id is tied to this plugin's
        /// assembly.
        /// </summary>
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "8EB7AE18-B99D-494A-B1CB-668A4190AECA";

        public override bool Init() => true;

        public override bool Term()
        {
            return true;
        }

        #endregion public

        #region private

        void ShowForm() => MainSeq.ShowForm();

        public override ConfigBase GetConfig() => Config;

        public override IDataSearchSeq NewDataSearchSeq(DataSearchType type)
        {
            switch (type)
            {
                case DataSearchType.McImprove: return new DataSearchSeq();
            }
            // Every other search type gets null.
            return null;
        }

        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        #endregion private
    }
}
