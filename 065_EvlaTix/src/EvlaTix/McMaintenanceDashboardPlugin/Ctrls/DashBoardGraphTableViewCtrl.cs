using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.McMaintenanceDashboardPlugin.Ctrls
{
    /// <summary>
    /// The dashboard's graphs in a table, three to a row: one DashBoardGraphCtrl per graph type, the shown ones
    /// those the sequence's GraphVisibles does not turn off
    /// </summary>
    public partial class DashBoardGraphTableViewCtrl : UserControl
    {
        private List<DashBoardGraphCtrl> Graphs { get; } = new List<DashBoardGraphCtrl>();

        /// <summary>The graphs now in the table</summary>
        public List<DashboardGraphType> VisibleGraphTypes => tlpGraphs.Controls.OfType<DashBoardGraphCtrl>().Select(x => x.Type).ToList();

        public DashBoardGraphTableViewCtrl()
        {
            InitializeComponent();
        }

        /// <summary>Makes one graph per type and lays out the shown ones</summary>
        public void Init(McMaintenanceDashboardSeq seq)
        {
            DashboardGraphTypeMixIn.GetAll().ForEach(type =>
            {
                var graph = new DashBoardGraphCtrl { Dock = DockStyle.Fill };
                graph.Init(type);
                Graphs.Add(graph);
            });
            ChangeVisible(seq);
        }

        /// <summary>Draws every graph from the sequence's dashboard data</summary>
        public void Draw(McMaintenanceDashboardSeq seq)
        {
            Graphs.ForEach(x => x.Draw(seq.DashboardData));
        }

        /// <summary>Lays out the graphs that are to be shown (a graph with no setting is shown)</summary>
        public void ChangeVisible(McMaintenanceDashboardSeq seq)
        {
            var visibles = Graphs.Where(x => seq.GraphVisibles.ValueOrDefault(x.Type, true)).ToList();
            tlpGraphs.SuspendLayout();
            tlpGraphs.Controls.Clear();
            tlpGraphs.RowStyles.Clear();
            tlpGraphs.RowCount = Math.Max(1, (visibles.Count + 2) / 3);
            for (var i = 0; i < tlpGraphs.RowCount; i++)
                tlpGraphs.RowStyles.Add(new RowStyle(SizeType.Percent, 100f / tlpGraphs.RowCount));
            visibles.ForEach(x => tlpGraphs.Controls.Add(x));
            tlpGraphs.ResumeLayout();
        }
    }
}
