using System.ComponentModel;
using System.Threading.Tasks;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AndonPlugin.Controls
{
    /// <summary>The andon's selected machine (the WPF SelectedMcViewWpf in an ElementHost): all draws its state details too</summary>
    internal class SelectedMcView : AndonViewBase
    {
        private ElementHostEx elementHost;

        public SelectedMcView()
        {
            elementHost = new ElementHostEx { Dock = DockStyle.Fill };
            Controls.Add(elementHost);
            if (Program.IsDesignMode) return;
            BackColor = Gui.LittleLightBackColor;
            elementHost.Child = new SelectedMcViewWpf();
        }

        public async Task Draw(bool all)
        {
            var wpf = (SelectedMcViewWpf)elementHost.Child;
            wpf.Andon = Andon;
            await wpf.Draw(all);
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => "";
    }
}
