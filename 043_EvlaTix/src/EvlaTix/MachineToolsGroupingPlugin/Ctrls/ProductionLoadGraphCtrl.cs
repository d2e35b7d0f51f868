using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using Steema.TeeChart.Styles;
using System;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;
using ControlMixIn = Ralvero.Common.UI.ControlMixIn;

namespace EvlaTix.MachineToolsGroupingPlugin.Ctrls
{
    /// <summary>
    /// The production load of each shown machine: one stacked bar per machine, one layer per part number
    /// (its load in hours, as GroupingPartsNumData.GetProductionLoads gives it in seconds), in the part number's colour.
    /// </summary>
    public class ProductionLoadGraphCtrl : UserControl
    {
        private TChartEx graph;

        private MachineToolsGroupingSeq Seq { get; set; }
        private float FontSize => 9 * ControlMixIn.ForcedFontSizeRate;
        /// <summary>Raised with the part number whose bar layer was clicked.</summary>
        public event EventHandler<GroupingPartsNumData> OnClickBar = (_, _) => { };

        public ProductionLoadGraphCtrl()
        {
            graph = new TChartEx { Dock = DockStyle.Fill, BackColor = Color.Transparent, Name = "graph" };
            graph.Aspect.View3D = false;
            graph.Legend.Visible = false;
            graph.Panel.Transparent = true;
            graph.Walls.Back.Brush.Color = Color.White;
            Controls.Add(graph);
            Name = "ProductionLoadGraphCtrl";
            Size = new Size(400, 300);

            if (Program.IsDesignMode) return;

            Gui.Init(this);
            this.ChangeFont();

            graph.Header.Visible = true;
            graph.Header.Font.SizeFloat = FontSize + 2.8f;
            graph.Header.Text = ResStr(1);
            graph.Header.TextAlign = StringAlignment.Center;
            graph.YAxis.Labels.Font.SizeFloat = FontSize;
            graph.XAxis.Labels.Font.SizeFloat = FontSize;
            graph.SetAllFontName(ControlMixIn.ForcedFontName);
        }

        public void Init(MachineToolsGroupingSeq seq)
        {
            Seq = seq;
        }

        /// <summary>Init must be called first.</summary>
        public void Draw(bool resetZoom = false)
        {
            graph.Series.Clear();

            var mcs = Seq.VisibleMcs;
            var mcIds = mcs.ToList(x => x.McId);
            var xs = mcs.Select((_, i) => (double)i).ToList();
            var labels = mcs.ToList(x => x.Name);
            // Hidden and read-only rows are left out, as in the grouping graph.
            Seq.GroupingPartsNumDataList.Values.Where(x => x.VisibleGraph && x.IsReadOnly.Not()).ToList().ForEach(data =>
            {
                var loads = data.GetProductionLoads(mcIds);
                var bar = graph.AddBarSeries(xs, mcIds.Select(id => loads[id] / 3600.0), labels, data.GraphColor);
                bar.MultiBar = MultiBars.Stacked;
                bar.Marks.Visible = false;
                bar.Tag = data;
                bar.Cursor = Cursors.Hand;
                bar.Click += Bar_Click;
            });

            if (resetZoom)
                ResetZoom();

            graph.Refresh();
        }

        private void Bar_Click(object o, MouseEventArgs e)
        {
            Seq.Lock(() =>
            {
                if ((o as Bar)?.Tag is GroupingPartsNumData data)
                    OnClickBar(this, data);
            });
        }

        public void ResetZoom()
        {
            graph.ResetZoom();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProductionLoadGraphCtrl), no);
    }
}
