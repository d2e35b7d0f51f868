/*
 * Draws a per-day line chart of two accumulated counts, planned and corrected finished, for the
 * andon's selected machine. A combo box chooses between all plans and a single plan. The
 * constructor styles the chart and builds an EditorFlow. That flow fills the combo with a null
 * entry followed by the machine's plans, and binds the selection to SelectedGraphPlan. DrawInner
 * passes the machine's full plan list (for the date range) and the chosen item source to Draw,
 * which rebuilds both series from scratch. The editor's events route through Flow, and Validate
 * re-resolves the selected plan by Id.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ProductionPlans;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using System.Collections;
using System.Drawing.Drawing2D;
using Steema.TeeChart.Tools;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Drawing;
using EvlaTix.ViewerPluginBase;


namespace EvlaTix.AndonPlugin.Controls
{
    class ProductionProgressGraph : AndonViewBase
    {
        IContainer components = null;
        TChartEx Graph;
        LinerPanel linerPanel1;
        ComboBox cboGraphPlan;
        Editor editor;

        #region 構築

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        public ProductionProgressGraph()
        {
            InitializeComponent();
            // In design mode the runtime styling and the Flow setup are skipped, so Flow stays
            // null there.
            if (Program.IsDesignMode) { return; }
            Graph.Axes.Bottom.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Bottom.Title.Font.Name = ResString.FontName;
            Graph.Axes.Depth.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Depth.Title.Font.Name = ResString.FontName;
            Graph.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
            Graph.Axes.DepthTop.Title.Font.Name = ResString.FontName;
            Graph.Axes.Left.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Left.Title.Font.Name = ResString.FontName;
            Graph.Axes.Right.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Right.Title.Font.Name = ResString.FontName;
            Graph.Axes.Top.Labels.Font.Name = ResString.FontName;
            Graph.Axes.Top.Title.Font.Name = ResString.FontName;
            Graph.Footer.Font.Name = ResString.FontName;
            Graph.Header.Font.Name = ResString.FontName;
            Graph.Legend.Font.Name = ResString.FontName;
            Graph.Legend.Title.Font.Name = ResString.FontName;
            Graph.SubFooter.Font.Name = ResString.FontName;
            Graph.SubHeader.Font.Name = ResString.FontName;
            Graph.XAxis.Title.Visible = false;
            Graph.XAxis.Visible = true;
            Graph.XAxis.Labels.Visible = true;
            Graph.XAxis.Automatic = true;
            Graph.XAxis.Title.Font.Size = 10;
            Graph.XAxis.Labels.Font.Size = 10;
            // Tick labels use two lines: time, then weekday. They apply only while the axis is
            // automatic, which Draw turns off.
            Graph.XAxis.Labels.DateTimeFormat = "HH:mm:ss\nddd";
            Graph.XAxis.Labels.Separation = 10;

            Graph.YAxis.Title.Font.Size = 10;
            Graph.YAxis.Labels.Font.Size = 10;
            Graph.YAxis.Title.Visible = true;
            // The Y axis starts at zero and steps by whole units, since it shows counts.
            Graph.YAxis.Minimum = 0;
            Graph.YAxis.Increment = 1;

            // These override the designer settings (zoom off, panning None, 6-pixel margins) set
            // in InitializeComponent.
            Graph.Zoom.Allow = true;
            Graph.Panning.Allow = ScrollModes.Both;
            Graph.Panel.MarginBottom = 20;
            Graph.Panel.MarginLeft = 20;
            Graph.Panel.MarginRight = 20;

            Graph.Legend.Visible = false;
            Graph.Legend.Shadow.Visible = false;
            Graph.Legend.Pen.Visible = false;
            Graph.Legend.Color = System.Drawing.Color.Empty; //背景無し     
            Graph.Legend.Font.Size = 9;

            Graph.Refresh();

            // Flow steps are registered in order. The combo items must be filled before the
            // selection is bound to SelectedGraphPlan. The drop-down width is then refreshed
            // against the filled item list.
            Flow = new EditorFlow<ProductionProgressGraph>(this);
            Flow.AddConfigToCtl(() =>
            {
                // The leading null item is shown with ResStr(1). Choosing it leaves
                // SelectedGraphPlan null, so DrawInner falls back to every plan of the machine.
                cboGraphPlan.Items.Set(GraphPlans, x => x == null ? ResStr(1) : x.DisplayName);
            });

            // マッピングされていないコンボボックス等
            // 一覧作成後の調整処理
            Flow.Add(cboGraphPlan, x => x.SelectedGraphPlan);
            Flow.Add(() =>
            {
                cboGraphPlan.RefreshDropDownWidth();
            });
        }

        /// <summary>
        /// Hidden from designer serialization because the value comes from resources and has no
        /// setter.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name
        {
            get { return ResStr(2); }
        }

        protected override TimeSpan RefreshInterval => 1.Sec();

        protected override async Task DrawInner()
        {
            editor.Update(false);
            var mc = this.Andon.SelectedMc;
            ProductionPlanList planList = mc.Plans;
            // The date range always comes from the full plan list. Only the source of the
            // accumulation items switches between the chosen plan and the whole list.
            IDateProductionPlanItemList planItems = (IDateProductionPlanItemList)SelectedGraphPlan ?? mc.Plans;
            Draw(planList, planItems);
        }

        private void Draw(ProductionPlanList plans, IDateProductionPlanItemList plan)
        {
            Graph.Series.Clear();
            // Example: three configured dates give dateTitles such as a YYMMDD line plus a weekday
            // line, indexes 0, 1, 2, and one value per date in each list.
            var dates = plans.Config.GetDates();
            List<string> dateTitles = dates.Select(x =>
            {
                return $"{x.ToYYMMDD(false)}\n{x:ddd}";
            }).ToList();
            List<int> indexes = dates.Indexes().ToList();    // X値として、何もデータがない日も加えた連続した整数を与える                                   
            var items = plan.CreateAllAccumulationItems();
            // A date with no accumulation item becomes NaN. The series then treat it as null, so
            // no point is drawn for that day.
            List<double> values = dates.Select(date =>
            {
                var item = items.ValueOrDefault(date);
                if (item == null)
                {
                    return double.NaN;
                }
                else
                {
                    return item.PlanCount.ToDbl();
                }
            }).ToList();
            List<double> values2 = dates.Select(date =>
            {
                var item = items.ValueOrDefault(date);
                if (item == null)
                {
                    return double.NaN;
                }
                else
                {
                    return item.CorrectedFinishCount.ToDbl();
                }
            }).ToList();

            // Both series share the same X indexes and date labels. They differ only in their
            // values and in standard colors 0 and 1.
            var line1 = Graph.AddLineAndPointsSeries(indexes, values, Graph.GetStandardColor(0));
            line1.LinePen.Width = 2;
            line1.SetNullIfNaN();
            line1.TreatNaNAsNull = true;    // 途切れていても、点線ではなく実線で描かれるようにします(but ラベルは無くす)
            line1.Title = ResStr(3);
            line1.Labels.AddRange(dateTitles);
            line1.ShowInLegend = true;
            var line2 = Graph.AddLineAndPointsSeries(indexes, values2, Graph.GetStandardColor(1));
            line2.LinePen.Width = 2;
            line2.SetNullIfNaN();
            line2.TreatNaNAsNull = true;    // 途切れていても、点線ではなく実線で描かれるようにします(but ラベルは無くす)
            line2.Title = ResStr(4);
            line2.Labels.AddRange(dateTitles);
            line2.ShowInLegend = true;

            // Fixing the range to -1..Count leaves one empty slot on each side. With three dates,
            // points sit at 0, 1, 2 on an axis running from -1 to 3.
            Graph.XAxis.Automatic = false;
            Graph.XAxis.Minimum = -1;
            Graph.XAxis.Maximum = dates.Count;

            Graph.YAxis.Title.Text = ResStr(5);
            Graph.YAxis.AdjustMax(margin: 0.1);     // 最大値に余裕の10%を加算し、上のほうに隙間を作る

            Graph.Legend.Visible = true;

            Graph.Refresh();
        }

        #endregion

        #region データ入力欄の初期化

        /// <summary>
        /// A new list is built on every access, with null first and then the selected machine's
        /// current plans.
        /// </summary>
        IList<ProductionPlan> GraphPlans => new ProductionPlan[] { null }.Concat(this.Andon.SelectedMc.Plans.Items).ToList();

        ProductionPlan SelectedGraphPlan { get; set; }

        #endregion

        #region [内部] データ項目とコントロールとの連結処理

        EditorFlow<ProductionProgressGraph> Flow { get; }

        #endregion

        #region イベント処理

        /// <summary>
        /// After the editor update, the chart is redrawn at once with the new selection.
        /// </summary>
        private void cboGraphPlan_SelectedIndexChanged(object sender, EventArgs e)
        {
            editor.Update();
            DrawInner();
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        /// <summary>
        /// Swaps the held plan for the one with the same Id in the machine's current plan list.
        /// This keeps the selection pointing at the current instance after that list is reloaded.
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            if (SelectedGraphPlan != null)
            {
                SelectedGraphPlan = this.Andon.SelectedMc.Plans[SelectedGraphPlan.Id];
            }
        }

        #endregion

        #region [共通] リソース文字列

        /// <summary>
        /// Looks up numbered strings under this control's resource section; the numbers 1 to 5 used
        /// above index into it.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get("ProductionProgressGraph", no);

        #endregion

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// Lays out a 30-pixel top panel holding the plan combo, with the chart filling the rest.
        /// It also hooks the combo's selection event and the editor's three events to the handlers
        /// above.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            Graph = new TChartEx();
            linerPanel1 = new LinerPanel();
            cboGraphPlan = new ComboBox();
            editor = new Editor(components);
            linerPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // Graph
            // 
            Graph.Aspect.View3D = false;
            Graph.Axes.Bottom.Automatic = false;
            Graph.Axes.Bottom.AutomaticMaximum = false;
            Graph.Axes.Bottom.AutomaticMinimum = false;
            Graph.Axes.Bottom.AxisPen.Width = 1;
            Graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Bottom.Labels.Font.Size = 9;
            Graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Bottom.Labels.Separation = 1;
            Graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Bottom.Maximum = 100D;
            Graph.Axes.Bottom.MaximumOffset = 1;
            Graph.Axes.Bottom.Minimum = 0D;
            Graph.Axes.Bottom.MinimumOffset = 1;
            Graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            Graph.Axes.Bottom.MinorTicks.Length = 1;
            Graph.Axes.Bottom.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            Graph.Axes.Bottom.Ticks.Length = 3;
            Graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Bottom.Title.Font.Size = 9;
            Graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            Graph.Axes.Depth.Automatic = false;
            Graph.Axes.Depth.AutomaticMaximum = false;
            Graph.Axes.Depth.AutomaticMinimum = false;
            Graph.Axes.Depth.AxisPen.Width = 1;
            Graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Depth.Labels.Font.Size = 9;
            Graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Depth.Labels.Separation = 1;
            Graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Depth.LabelsAsSeriesTitles = true;
            Graph.Axes.Depth.Maximum = 100D;
            Graph.Axes.Depth.MaximumOffset = 1;
            Graph.Axes.Depth.Minimum = 0D;
            Graph.Axes.Depth.MinimumOffset = 1;
            Graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            Graph.Axes.Depth.MinorTicks.Length = 1;
            Graph.Axes.Depth.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Depth.RelativePosition = 1D;
            Graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            Graph.Axes.Depth.Ticks.Length = 3;
            Graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Depth.Title.Font.Size = 9;
            Graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            Graph.Axes.DepthTop.Automatic = false;
            Graph.Axes.DepthTop.AutomaticMaximum = false;
            Graph.Axes.DepthTop.AutomaticMinimum = false;
            Graph.Axes.DepthTop.AxisPen.Width = 1;
            Graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.DepthTop.Labels.Font.Size = 9;
            Graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            Graph.Axes.DepthTop.Labels.Separation = 1;
            Graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            Graph.Axes.DepthTop.Maximum = 100D;
            Graph.Axes.DepthTop.MaximumOffset = 1;
            Graph.Axes.DepthTop.Minimum = 0D;
            Graph.Axes.DepthTop.MinimumOffset = 1;
            Graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            Graph.Axes.DepthTop.MinorTicks.Length = 1;
            Graph.Axes.DepthTop.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            Graph.Axes.DepthTop.Ticks.Length = 3;
            Graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.DepthTop.Title.Font.Size = 9;
            Graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            Graph.Axes.Left.Automatic = false;
            Graph.Axes.Left.AutomaticMaximum = false;
            Graph.Axes.Left.AutomaticMinimum = false;
            Graph.Axes.Left.AxisPen.Width = 1;
            Graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Left.Labels.Font.Size = 9;
            Graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Left.Labels.Separation = 1;
            Graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Left.Maximum = 100D;
            Graph.Axes.Left.MaximumOffset = 1;
            Graph.Axes.Left.Minimum = 0D;
            Graph.Axes.Left.MinimumOffset = 1;
            Graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            Graph.Axes.Left.MinorTicks.Length = 1;
            Graph.Axes.Left.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            Graph.Axes.Left.Ticks.Length = 3;
            Graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Left.Title.Font.Size = 9;
            Graph.Axes.Left.Title.Font.SizeFloat = 9F;
            Graph.Axes.Right.Automatic = false;
            Graph.Axes.Right.AutomaticMaximum = false;
            Graph.Axes.Right.AutomaticMinimum = false;
            Graph.Axes.Right.AxisPen.Width = 1;
            Graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Right.Labels.Font.Size = 9;
            Graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Right.Labels.Separation = 1;
            Graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Right.Maximum = 100D;
            Graph.Axes.Right.MaximumOffset = 1;
            Graph.Axes.Right.Minimum = 0D;
            Graph.Axes.Right.MinimumOffset = 1;
            Graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            Graph.Axes.Right.MinorTicks.Length = 1;
            Graph.Axes.Right.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Right.RelativePosition = 1D;
            Graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            Graph.Axes.Right.Ticks.Length = 3;
            Graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Right.Title.Font.Size = 9;
            Graph.Axes.Right.Title.Font.SizeFloat = 9F;
            Graph.Axes.Right.Visible = false;
            Graph.Axes.Top.Automatic = false;
            Graph.Axes.Top.AutomaticMaximum = false;
            Graph.Axes.Top.AutomaticMinimum = false;
            Graph.Axes.Top.AxisPen.Width = 1;
            Graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Top.Labels.Font.Size = 9;
            Graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            Graph.Axes.Top.Labels.Separation = 1;
            Graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            Graph.Axes.Top.Maximum = 100D;
            Graph.Axes.Top.MaximumOffset = 1;
            Graph.Axes.Top.Minimum = 0D;
            Graph.Axes.Top.MinimumOffset = 1;
            Graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            Graph.Axes.Top.MinorTicks.Length = 1;
            Graph.Axes.Top.PositionUnits = PositionUnits.Pixels;
            Graph.Axes.Top.RelativePosition = 1D;
            Graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            Graph.Axes.Top.Ticks.Length = 3;
            Graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Axes.Top.Title.Font.Size = 9;
            Graph.Axes.Top.Title.Font.SizeFloat = 9F;
            Graph.Axes.Top.Visible = false;
            Graph.BackColor = System.Drawing.Color.Transparent;
            Graph.BufferStyle = BufferStyle.OptimizedBuffer;
            Graph.CanMovePosLabelToHorizon = false;
            Graph.Dock = DockStyle.Fill;
            Graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Footer.Bevel.StringColorTwo = "FF808080";
            Graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Header.Bevel.StringColorTwo = "FF808080";
            Graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            Graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Header.Lines = new string[0];
            Graph.Header.Visible = false;
            Graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Legend.Bevel.StringColorTwo = "FF808080";
            Graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Legend.LegendStyle = LegendStyles.Series;
            Graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            Graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.Legend.Visible = false;
            Graph.Location = new System.Drawing.Point(0, 30);
            Graph.Name = "Graph";
            Graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Panel.Bevel.Outer = BevelStyles.None;
            Graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Panel.Bevel.StringColorTwo = "FF808080";
            Graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            Graph.Panel.Brush.Gradient.Visible = false;
            Graph.Panel.MarginBottom = 6D;
            Graph.Panel.MarginLeft = 6D;
            Graph.Panel.MarginRight = 6D;
            Graph.Panel.MarginTop = 12D;
            Graph.Panel.MarginUnits = PanelMarginUnits.Pixels;
            Graph.Panel.Transparent = true;
            Graph.Panning.Allow = ScrollModes.None;
            Graph.PosLabelBackColor = SystemColors.ControlLight;
            Graph.PosLabelForeColor = SystemColors.ControlText;
            Graph.PosLabelTextAlign = Way2H.Right;
            Graph.ShowPosLabel = false;
            Graph.Size = new System.Drawing.Size(801, 314);
            Graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            Graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            Graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            Graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            Graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
            Graph.TabIndex = 0;
            Graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            Graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            Graph.Walls.Back.Brush.Gradient.Visible = false;
            Graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            Graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            Graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            Graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            Graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            Graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            Graph.Zoom.Allow = false;
            Graph.Zoom.AnimatedSteps = 16;
            Graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            Graph.Zoom.Brush.Visible = false;
            Graph.Zoom.History = true;
            Graph.Zoom.MinPixels = 4;
            Graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(cboGraphPlan);
            linerPanel1.Dock = DockStyle.Top;
            linerPanel1.Header.ForeColor = SystemColors.ControlText;
            linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new System.Drawing.Point(0, 0);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Padding = new System.Windows.Forms.Padding(3, 0, 3, 0);
            linerPanel1.Size = new System.Drawing.Size(801, 30);
            linerPanel1.TabIndex = 4;
            linerPanel1.UnderlineColor = SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
            // 
            // cboGraphPlan
            // 
            cboGraphPlan.DropDownStyle = ComboBoxStyle.DropDownList;
            cboGraphPlan.FormattingEnabled = true;
            linerPanel1.SetHorizontalDock(cboGraphPlan, LinerPanelHorizontalDock.Left);
            cboGraphPlan.Location = new System.Drawing.Point(3, 1);
            cboGraphPlan.Name = "cboGraphPlan";
            cboGraphPlan.Size = new System.Drawing.Size(600, 28);
            cboGraphPlan.TabIndex = 1;
            linerPanel1.SetVerticalDock(cboGraphPlan, LinerPanelVerticalDock.Center);
            cboGraphPlan.SelectedIndexChanged += new EventHandler(cboGraphPlan_SelectedIndexChanged);
            // 
            // editor
            // 
            editor.ConfigToCtl += new EventHandler(editor_ConfigToCtl);
            editor.CtlToConfig += new EventHandler(editor_CtlToConfig);
            editor.Validate += new EventHandler(editor_Validate);
            // 
            // ProductionProgressGraph
            // 
            AutoScaleMode = AutoScaleMode.None;
            Controls.Add(Graph);
            Controls.Add(linerPanel1);
            Size = new System.Drawing.Size(801, 344);
            linerPanel1.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion
    }
}
