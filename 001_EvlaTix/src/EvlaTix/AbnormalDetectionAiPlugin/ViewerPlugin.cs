/*
 * Adds the abnormal-detection analysis entries to the viewer's menus and opens their learning and
 * result screens on request. GetMenuItems builds the menu entries, and each entry's action creates
 * a new LearningSeq, ResultSeq or ActionSelectForm. The viewer can also open these screens
 * directly with a key, a search config or a shared config file. A shared file is first parsed by
 * ReadShareConfig and then opened by OpenFronShareConfig.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.AbnormalDetectionAiPlugin.Results;
using EvlaTix.AbnormalDetectionAiPlugin.Results.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;
using GalleVio.Ai;
using System.Collections.Generic;
using System.Windows.Forms;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            // If the server info reports no accessible Mc, the method returns null instead of an
            // empty list, so no menu entries are offered.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) { return null; }

            var items = new List<MenuItem>
            {
                new MenuItem(
                    ResStr2(1),
                    ()=> { new LearningSeq().Show(); },
                    Properties.Resources.Learning,
                    100,
                    MenuCategory.Analysis,
                    ResStr2(3),
                    LearningMenuId
                    ),
                new MenuItem(
                    ResStr2(2),
                    ()=> { new ResultSeq().Show(); },
                    Properties.Resources.Result,
                    101,
                    MenuCategory.Analysis,
                    ResStr2(4),
                    ResultMenuId
                ),
            };

            // The auto-learning entry appears only for the master id or when developer debug is
            // enabled in the viewer config.
            if (Program.Viewer.Service.IsMasterId()  || Program.Viewer.Config.DeveloperDebug)
            {
                items.Add(new MenuItem(
                    ResStr2(5),
                    ()=> { Program.Viewer.AddChildForm(new ActionSelectForm()); },
                    Properties.Resources.AutoLearning,
                    102,
                    MenuCategory.Analysis,
                    ResStr2(6),
                    AutoLearningMenuId
                    ));
            }

            return items;
        }
        /// <summary>
        /// The learning and auto-learning ids include the assembly name, so renaming the assembly
        /// changes them, while the result id is a fixed literal.
        /// </summary>
        public static string LearningMenuId => typeof(ViewerPlugin).GetAssemblyName() + "Learning";
        public static string ResultMenuId => "AbnormalDetectionAiPluginResult";
        public static string AutoLearningMenuId => typeof(ViewerPlugin).GetAssemblyName() + "AutoLearning";

        public override IList<MenuItem> GetExperimentalMenuItems()
        {
            // An empty list, unlike the null from GetMenuItems.
            return new List<MenuItem>{ };
        }

        public override void ShowAbnormalDetectionAiResultForm(
            LearningResultKey key
        )
        {
            new ResultSeq().Show(key);
        }
        public override bool AbnormalDetectionAiSupport => true;

        public override bool Init() { return true; }
        public override bool Term() { return true; }

        public override ConfigBase GetConfig() { return Config; }

        /// <summary>
        /// One static instance is shared by every ViewerPlugin object, and GetConfig returns it.
        /// </summary>
        internal static Config Config { get; } = new Config();
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);
        /// <summary>
        /// Looks up a string by this class's name plus a number, so ResStr2(1) reads the
        /// ViewerPlugin entry numbered 1.
        /// </summary>
        static string ResStr2(int no) { return ResStr.Get(nameof(ViewerPlugin), no); }

        public override DataShareConfigBase ReadShareConfig(
            string configGuid,
            string filePath
        )
        {
            // Any other GUID returns null, leaving that config unparsed here.
            if(configGuid != "218ACBD1-36A0-4DF1-8215-3E5AD0FEE8A4") { return null; }
            var ret = new ResultShareConfig();
            ret.Read(filePath);
            return ret;
        }
        public override void OpenFronShareConfig(
            DataShareConfigBase shareConfig
        )
        {
            // Null or any other share config type is ignored without opening anything.
            if(!(shareConfig is ResultShareConfig config)) { return; }
            new ResultSeq().Show(config.Key);
        }

        public override void ShowAbnormalDetectionAiLearningForm(SearchConfig searchConfig)
        {
            // StartFromProcessPage returns the sequence itself, which allows Show to be chained.
            new LearningSeq().StartFromProcessPage(searchConfig).Show();
        }

    }
}
