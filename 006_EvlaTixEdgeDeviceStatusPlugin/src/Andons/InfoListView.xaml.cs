using System.Linq;
using System.Windows.Controls;
using Ralvero.Common.Data;

namespace EvlaTix.EdgeDeviceStatusPlugin.Andons
{
    /// <summary>
    /// The andon's device list (WPF, hosted in an ElementHost): each device's marker number, PC
    /// name and state; choosing one selects it on the board
    /// </summary>
    public partial class InfoListView : UserControl
    {
        public AndonSeq Seq { get; set; }

        bool drawing;

        public InfoListView()
        {
            InitializeComponent();
        }

        public void Draw()
        {
            drawing = true;
            list.ItemsSource = Seq.Infos.AndIndex().Select(x => $"{x.Index + 1}  {x.Item.RunningPcName}  {x.Item.DisplayInfo().StateText}").ToList();
            list.SelectedIndex = Seq.Infos.IndexOf(Seq.SelectedInfo);
            drawing = false;
        }

        void List_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (drawing || list.SelectedIndex < 0) return;
            Seq.SetSelectedInfo(Seq.Infos[list.SelectedIndex]);
        }
    }
}
