/*
 * Registers the alarm analyzer with the viewer as a plugin, offering one Analysis menu entry whose
 * click opens a new AlarmAnalyzeSeq form. It also holds the static Config and the shared resource
 * strings that the other classes read by section name.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AlarmAnalyzerPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AlarmAnalyzerPlugin {
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase {
        public override string Name => this.GetType().GetAssemblyName();
        
        public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "AlarmAnalyzer";

        public override IList<MenuItem> GetMenuItems() {
            // With no accessible machines on the server the method returns null instead of an
            // entry.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())return null;

            return new List<MenuItem> {      
                        new MenuItem(ResStr2(1), ShowForm,
                                Properties.Resources.AlarmAnalyzer, 0.0, MenuCategory.Analysis,
                                ResStr2(2 ) /* セットしている機械 */, MenuId),
                    };
        }

        /// <summary>
        /// Init and Term do no work and report success.
        /// </summary>
        public override bool Init()=> true;

        public override bool Term() => true;
        
        private void ShowForm() {
            new AlarmAnalyzeSeq().ShowForm();
        }
        
        internal static Config Config { get; set; } = new Config();
        /// <summary>
        /// Strings are looked up by section and number, as in ResStr.Get("DgvSeq", 1).
        /// </summary>
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager );
        public override ConfigBase GetConfig() {
            return Config;
        }
        static string ResStr2(in int no ) => ResStr.Get( "ViewerPlugin", no );
    }
}
