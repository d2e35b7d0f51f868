using System.Linq;
using System.Windows.Controls;
using EvlaTix.WorkEnvironmentAndonPlugin.Forms;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>The andon's list of the thermometers shown, numbered as their markers; a click selects one</summary>
    public partial class InfoListView : UserControl
    {
        internal AndonSeq Seq { get; set; }

        public InfoListView()
        {
            InitializeComponent();
        }

        public void Draw()
        {
            List.Children.Clear();
            foreach (var (info, index) in Seq.Infos.Select((x, i) => (x, i)))
            {
                var view = new InfoView { Seq = Seq, Selected = info == Seq.SelectedInfo };
                view.Draw(index + 1, Seq.DisplayInfo(info));
                view.MouseLeftButtonUp += (s, e) => Seq.SetSelectedInfo(info);
                List.Children.Add(view);
            }
        }
    }
}
