using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.SensingToolPlugin
{
    /// <summary>
    /// The sensing-tool plug-in: its menu item opens MainForm, the list of the sensing-tool settings of the
    /// chosen machines, where they are made, edited, copied and deleted.
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        public static string MenuId => "5E3A7C21-9D4B-4F8E-A6C3-2B1D0E9F8023";

        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        /// <summary>One settings object, shared by the form and returned by GetConfig</summary>
        internal static Config Config { get; } = new Config();

        static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        public override IList<MenuItem> GetMenuItems()
        {
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;
            return new List<MenuItem>
            {
                new MenuItem(ResStr2(1), ShowForm, Properties.Resources.SensingToolMenu, 1220, MenuCategory.Operation, ResStr2(2), MenuId)
            };
        }

        public override ConfigBase GetConfig() => Config;

        public override bool Init() => true;

        public override bool Term() => true;

        static void ShowForm()
        {
            if (Program.Viewer.IMainForm.ActivateMdiChild<MainForm>()) return;
            Program.Viewer.AddChildForm(new MainForm());
        }
    }
}
