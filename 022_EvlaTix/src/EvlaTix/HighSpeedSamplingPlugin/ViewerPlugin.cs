/*
 * Registers the high-speed sampling plugin with the viewer. It offers one job-menu entry when an
 * accessible machine exists and opens or reuses a single MainForm child window. It also clears its
 * temp folder on init and routes config-open requests into that form. Resource strings, Config and
 * the current MainForm are shared through static members.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.HighSpeedSamplingPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.KMVL;
using EvlaTix.ViewerPluginBase;
using EvlaTix.ViewerPluginBase.FuncArgses;
using EvlaTix.HighSpeedSamplingPlugin.Services;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.HighSpeedSamplingPlugin {

    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase {

        internal static string TempFolder => Viewer.TempPath + "\\HighSpeedSamplingPlugin";

        static ResString _resStr = new ResString(Resources.CommonResString.ResourceManager);
        internal static ResString ResStr => _resStr;

        static Config _config = new Config();
        internal static Config Config => _config;

        public override string Name => GetType().GetAssemblyName();

        internal static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "9C917048-7C4F-44FA-B2FF-E9B936617AA6";

        /// <summary>
        /// Set only in ShowForm, and read by ShowHighSamplingConfigForm to pass a config to the
        /// form.
        /// </summary>
        static MainForm MainForm { get; set; }

        public override IList<KMLib.MenuItem> GetMenuItems() {
            if (!Viewer.ServerInfo.AccessableMcExists) {
                return null;
            }
            return new List<KMLib.MenuItem> {
                new KMLib.MenuItem(
                    GetResStr(1),
                    ShowForm,
                    Properties.Resources.HighSamplingMenuIcon,
                    15,
                    MenuCategory.JOB,
                    GetResStr(2),
                    MenuId)
            };
        }

        static void ShowForm() {
            // An already open MainForm child is brought to the front instead of opening a second
            // one.
            if (Viewer.IMainForm.ActivateMdiChild<MainForm>()) {
                return;
            }
            var mf = new MainForm();
            MainForm = mf;
            Viewer.AddChildForm(mf);
        }

        public override bool Init() {
            TempFolder.ToDir().Clear();
            return true;
        }

        public override bool Term() {
            return true;
        }

        public override ConfigBase GetConfig() => Config;

        static string GetResStr(int no) => ResStr.Get(nameof(ViewerPlugin), no);

        public override void ShowHighSamplingConfigForm(OpenHighSamplingMeasConfig config) {
            // Creates the form only when no existing MainForm child could be activated, then
            // passes the config to the form stored in MainForm.
            if (!Viewer.IMainForm.ActivateMdiChild<MainForm>()) {
                ShowForm();
            }
            MainForm.OpenFromConfig(config);
        }
    }
}
