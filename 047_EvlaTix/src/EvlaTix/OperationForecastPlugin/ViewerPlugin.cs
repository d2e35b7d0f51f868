/*
 * Offers two menu entries, one opening the operation forecast form and one opening the process
 * model edit form. It also holds the shared Config and resource strings that the other classes
 * read. Menu ids join the assembly name with a section name, and the forecast entry also carries a
 * factory that builds its form for a dashboard sequence. Init and Term just report success.
 */
using System.Collections.Generic;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.Mobile;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.OperationForecastPlugin.OperationForecast;
using System.Windows.Forms;
using System;
using EvlaTix.KMLib;
using EvlaTix.OperationForecastPlugin.McProcessModelEdit;
using EvlaTix.ViewerPluginBase;
using EvlaTix.OperationForecastPlugin.Properties;
using MenuItem = EvlaTix.KMLib.MenuItem;
namespace EvlaTix.OperationForecastPlugin
{
    public class ViewerPlugin : EvlaTix.ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => this.GetType().GetAssemblyName();

        /// <summary>
        /// For example, the assembly name followed by "OperationForecast"; the edit id ends in
        /// "McProcessModelEdit" instead.
        /// </summary>
        public static string OperationForecastMenuId => typeof(ViewerPlugin).GetAssemblyName() + nameof(OperationForecast);
        public static string McProcessModelEditMenuId => typeof(ViewerPlugin).GetAssemblyName() + nameof(McProcessModelEdit);
        public override IList<MenuItem> GetMenuItems()
        {
            // Both entries sit in the Statistics category; only the forecast entry passes a form
            // factory.
            return new List<MenuItem>
            {

                new MenuItem(
                    ResStr2(1),
                    ShowForecastForm,
                    Properties.Resources.OperationForecast,
                    10000,
                    MenuCategory.Statistics,
                    ResStr2(2),OperationForecastMenuId,GetForecastFormFunc()),
                new MenuItem(
                    ResStr2(3),
                    ShowModelEditForm, Properties.Resources.McProcessModelEdit,
                    10001,
                    MenuCategory.Statistics,
                    ResStr2(4),McProcessModelEditMenuId)
                
            };
        }

        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        /// <summary>
        /// One Config instance serves the whole plugin; GetConfig hands back this same object.
        /// </summary>
        internal static Config Config { get; } = new Config();

        internal static KMLib.Plugin.IViewer Viewer => Program.Viewer;
        public override ConfigBase GetConfig()
        {
            return Config;
        }

        void ShowModelEditForm()
        {
            Program.Viewer.AddChildForm(new ModelEditForm());
        }

        void ShowForecastForm()
        {
            // Opened from the menu with a null sequence, while the factory passes the dashboard's
            // sequence.
            Program.Viewer.AddChildForm(new OperationForecastForm(null));
        }

        public static Func<AppDashboardSeq,Form> GetForecastFormFunc()
        {
            return (seq) => new OperationForecastForm(seq);
        }

        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        /// <summary>
        /// Shared by IMcStateCtrlMixIn and WorkTypeMixin, which look up their own sections by name.
        /// </summary>
        public static Ralvero.Common.ResString ResStr { get; } = new Ralvero.Common.ResString(Resources.CommonResString.ResourceManager);
    }
}
