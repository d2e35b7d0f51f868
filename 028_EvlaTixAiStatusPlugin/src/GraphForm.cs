using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio.ServiceArgses;
using Steema.TeeChart.Styles;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.AiStatusPlugin
{
    /// <summary>The OK rate trend of one AI, large: its OK rate per period and, on the right axis, its judgements per period</summary>
    internal class GraphForm : KmDialogBase
    {
        internal TChartEx Graph { get; } = new TChartEx { Dock = DockStyle.Fill };

        public GraphForm(AiStatusSeq seq, AiState state)
        {
            Text = ResStr(1) + " : " + state.Info.GetDisplayName();
            Size = new Size(900, 500);
            StartPosition = FormStartPosition.CenterParent;
            pnlMain.Controls.Add(Graph);
            var btnClose = new KmButton { Text = "OK", Dock = DockStyle.Right, Width = 120, DialogResult = DialogResult.OK };
            pnlMenu.Controls.Add(btnClose);
            CancelButton = btnClose;
            Graph.Aspect.View3D = false;
            Graph.SetAllFontName(ResString.FontName);
            var (xs, ys, counts) = seq.CreateTrend(state);
            var bars = Graph.AddBarSeries(xs, counts, xs.Select(x => ""), Color.LightGray);
            bars.Title = ResStr(3);
            bars.VertAxis = VerticalAxis.Right;
            var rates = Graph.AddLineAndPointsSeries(xs, ys, Gui.AccentColor);
            rates.Title = ResStr(2);
            rates.SetNullIfNaN();
            Graph.Axes.Left.SetParam(true, -5, 105);
            Graph.Axes.Left.Title.Text = ResStr(2);
            Graph.Axes.Right.Title.Text = ResStr(3);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GraphForm), no);
    }
}
