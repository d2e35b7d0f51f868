using System.Windows.Controls;
using System.Windows.Media;

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons
{
    /// <summary>
    /// The andon's selected device (WPF, hosted in an ElementHost): its PC name, machine and state
    /// on the state's colour
    /// </summary>
    public partial class SelectedInfoView : UserControl
    {
        public AndonSeq Seq { get; set; }

        public SelectedInfoView()
        {
            InitializeComponent();
        }

        public void Draw()
        {
            var info = Seq.HasSelected ? Seq.SelectedInfo : null;
            var display = info?.DisplayInfo();
            pcName.Text = info?.RunningPcName ?? "";
            mcId.Text = info?.McId ?? "";
            state.Text = display?.StateText ?? "";
            panel.Background = display == null ? Brushes.Transparent
                : new SolidColorBrush(Color.FromRgb(display.BackColor.R, display.BackColor.G, display.BackColor.B));
            pcName.Foreground = mcId.Foreground = state.Foreground = display == null ? Brushes.Black
                : new SolidColorBrush(Color.FromRgb(display.ForeColor.R, display.ForeColor.G, display.ForeColor.B));
        }
    }
}
