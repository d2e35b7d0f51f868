using System.Collections.Generic;
using System.Drawing;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.PerformanceCheckPlugin
{
    /// <summary>
    /// Plug-in entry point: the menu item that runs the connection check and shows its result.
    /// </summary>
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.PerformanceCheckPlugin.Resources.CommonResString", typeof(ViewerPlugin).Assembly));

        internal static string MenuId => nameof(PerformanceCheckPlugin);

        public override string Name => GetType().GetAssemblyName();

        public override IList<MenuItem> GetMenuItems()
        {
            return new List<MenuItem>()
            {
                // (the icon is a blank placeholder: the picture is not in the tree)
                new MenuItem(ResStr.Get("ViewerPlugin", 1), ShowForm, new Bitmap(16, 16), 9501d, MenuCategory.System, ResStr.Get("ViewerPlugin", 2), MenuId),
            };
        }

        public override bool Init() => true;

        public override bool Term() => true;

        void ShowForm()
        {
            var seq = new MainSeq();
            try
            {
                seq.Start();
            }
            finally
            {
                // A check the server reported errors in throws after its report: the result shows them first.
                if (seq.IsCompleted)
                    using (var form = new ResultForm(seq.ResultTexts))
                        form.ShowDialog(Viewer?.MainForm);
            }
        }
    }
}
