/*
 * Shows three graphs of one machine (tool current, voltage and output) under a header with the
 * machine name, update time and display period. The parent sets Seq, then calls DrawGraph with
 * data keyed by trend type; each child graph draws its own entry, and Draw refreshes the header
 * from Seq's current machine and config. The prev/next buttons and child graph variable changes
 * are not handled here but raised again as DisplayMcChange and GraphValueChange for the parent.
 * Seq must be set before Draw, because Config reads through it.
 */
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.Windows.Forms;

using Ralvero.Common.Data;
using EvlaTix.WelderAbnormalAndonPlugin.Forms;
using EvlaTix.WelderAbnormalAndonPlugin.Enums;
using EvlaTix.WelderAbnormalAndonPlugin.Dashboards;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
    public partial class ValueGraphsCtrl : UserControl, IDashboardCtrl
    {
        /// <summary>
        /// Lower bounds used by SetDefaultSize, so a small control never shrinks a graph pane below
        /// 100 pixels.
        /// </summary>
        private const int MIN_GRAPH_HEIGHT = 100;
        private const int MIN_GRAPH_WIDTH = 100;

        #region events
        /// <summary>
        /// Starts with an empty handler, so raising it never needs a null check.
        /// </summary>
        public event EventHandler<McChangeEventArgs> DisplayMcChange = (e, o) => { };


        protected virtual void OnDisplayMcChange(McChangeEventArgs e)
        {
            this.DisplayMcChange(this, e);
        }

        public event EventHandler<GraphValueChangeEventArgs> GraphValueChange = (e, o) => { };

        protected virtual void OnGraphValueChange(GraphValueChangeEventArgs e)
        {
            this.GraphValueChange(this, e);
        }
        #endregion

        public ValueGraphsCtrl()
        {
            InitializeComponent();

            // In the designer only the layout is built; resource strings, colors and subscriptions
            // are skipped.
            if (Program.IsDesignMode)
            {
                return;
            }

            GraphCtrls.ForEach(x =>
            {
                x.BackColor = EvlaTix.KMLib.Controls.Gui.DarkBackColor;
                x.GraphValueChange += ctrlOnGraphValueChange;
            });

            label1.Text = ResStr(1);
            label3.Text = ResStr(2);
            label4.Text = ResStr(3);
            label5.Text = ResStr(4);

            // TrendType is the key DrawGraph uses to pick each graph's data from the dictionary.
            ctrlCurrent.TrendType = CutResultTrendType.ToolCurrent;
            ctrlVolt.TrendType = CutResultTrendType.ToolVolt;
            ctrlLoad.TrendType = CutResultTrendType.ToolOutput;
        }

        #region プロパティ

        /// <summary>機種</summary>
        public EvlaTix.KMLib.MachineInfo DisplayMc { get; set; }

        /// <summary>データ更新日時</summary>
        public DateTime LastUpdateDate { get; set; }

        internal AndonSeq Seq { get; set; }

        private DashboardConfig Config
        {
            get
            {
                return Seq.Config;
            }
        }

        /// <summary>
        /// Builds a new list on each access, in the order current, volt, load, so adding to it
        /// changes nothing.
        /// </summary>
        private List<ValueGraphCtrl> GraphCtrls
        {
            get
            {
                return new List<ValueGraphCtrl> { ctrlCurrent, ctrlVolt, ctrlLoad };
            }
        }
        #endregion

        #region IDashboardCtrl関連処理
        public void Draw()
        {
            GraphCtrls.ForEach(x => x.Draw());

            // With no machine the control is disabled and the date table hidden, yet the period
            // labels are still filled from Config.
            Enabled = DisplayMc != null;
            tblDateInfo.Visible = DisplayMc != null;
            lblMcName.Text = DisplayMc?.Name ?? "";
            lblUpdateDate.Text = DisplayMc != null ? LastUpdateDate.ToYYYYMMDD_HHMM(false) : "";
            lblStartDate.Text = Config.StartDate.ToYYYYMMDD(false);
            lblEndDate.Text = Config.EndDate.ToYYYYMMDD(false);
        }

        public void Init()
        {
            GraphCtrls.ForEach(x => x.Init());
        }

        /// <summary>
        /// Example: a pane 750 high gives a bottom graph of 375, and a width of 1200 gives a left
        /// graph of 600; a height under 200 gives 100.
        /// </summary>
        public void SetDefaultSize()
        {
            //グラフ部分
            var graphHeight = pnlAllGraph.Height / 2;
            pnlBtmGraph.Height = Math.Max(MIN_GRAPH_HEIGHT, graphHeight);
            //左右の幅
            var graphWidth = pnlTopGraph.Width / 2;
            pnlLeftGraph.Width = Math.Max(MIN_GRAPH_WIDTH, graphWidth);

        }
        #endregion
        /// <summary>
        /// The dictionary needs an entry for ToolCurrent, ToolVolt and ToolOutput, or the lookup
        /// throws KeyNotFoundException.
        /// </summary>
        internal void DrawGraph(Dictionary<CutResultTrendType, DashboardGraphData> seqDashboardGraphData)
        {
            //表示機械
            DisplayMc = Seq.CurrentMcInfo;
            LastUpdateDate = Seq.DataSearchDate;

            GraphCtrls.ForEach(x =>
            {
                x.DrawGraph(seqDashboardGraphData[x.TrendType]);
            });

            Draw();
        }

        #region イベント処理
        /// <summary>
        /// Only the direction is sent; the parent chooses the machine and redraws.
        /// </summary>
        private void btnNextMc_Click(object sender, EventArgs e)
        {
            //機械切替を親へ
            OnDisplayMcChange(new McChangeEventArgs { ToNext = true });
        }

        private void btnPrevMc_Click(object sender, EventArgs e)
        {
            //機械切替を親へ
            OnDisplayMcChange(new McChangeEventArgs { ToNext = false });
        }

        private void ctrlOnGraphValueChange(object sender, GraphValueChangeEventArgs e)
        {
            //グラフの変数切替を親へ
            OnGraphValueChange(e);
        }

        #endregion

        /// <summary>
        /// Looks up display text by this control's section name and a number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ValueGraphsCtrl", no);
        }
    }
}
