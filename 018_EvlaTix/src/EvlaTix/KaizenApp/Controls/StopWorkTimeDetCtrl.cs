/*
 * A WinForms step control that charts the working times of the process stops whose parts-name key
 * matches the configured one, either as one bar per stop in start order or as a histogram of those
 * times. Draw runs CalcGraphData, which fills the shared GraphValue, GraphLbls and DetInfo and
 * calls DrawGraph; Draw then puts DetInfo's statistics into the annotation and sets the header
 * title. Init must run before Draw, because the annotation it writes to is only created in
 * InitGraph. OutputExcel and OutputImage export whatever the last Draw left in those collections
 * and in the chart.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using Steema.TeeChart.Tools;
using Steema.TeeChart.Styles;
using GalleVio.AzureDb;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using OfficeOpenXml.FormulaParsing.Excel.Functions;
using OfficeOpenXml.Style;
using OfficeOpenXml.Table;
using static EvlaTix.KaizenApp.CalcSeqs.CalcProcessStop;
using EvlaTix.KaizenApp.WorkerLink;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>
    /// Hosts the chart and a two-way bar/histogram switch above it.
    /// </summary>
    internal class StopWorkTimeDetCtrl : StepCtrlBase
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.TChartEx graph;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private Ralvero.Common.UI.BoolBox bolGraphType;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label1;

        /// <summary>
        /// The designer's placeholder texts for the switch and its label are replaced here with
        /// resource strings.
        /// </summary>
        public StopWorkTimeDetCtrl()
        {
            InitializeComponent();

            bolGraphType.FalseText = ResStr(15);
            bolGraphType.TrueText = ResStr(16);

            label1.Text = ResStr(17);
        }

        /// <summary>
        /// Summary of the working times plotted last; GetStrings formats the count, average, median
        /// and sum on four lines joined with CRLF for the annotation.
        /// </summary>
        private class GraphDetInfo
        {

            internal int DataCount { get; set; }

            internal double WorkTimeAve { get; set; }

            internal double WorkTimeMid { get; set; }

            internal double WorkTimeSum { get; set; }

            internal string GetStrings()
            {
                return
                    new List<string>
                    {
                        string.Format(ResStr(11), DataCount),
                        string.Format(ResStr(12), WorkTimeAve),
                        string.Format(ResStr(13), WorkTimeMid),
                        string.Format(ResStr(14), WorkTimeSum)
                    }.JoinStr("\r\n");
            }
        }

        private GraphDetInfo DetInfo { get; } = new GraphDetInfo();

        /// <summary>
        /// X positions and Y values of the bars; cleared and refilled by each CalcGraphData and
        /// read back by OutputExcel.
        /// </summary>
        private XyList<double> GraphValue { get; } = new XyList<double>();

        /// <summary>
        /// One label per GraphValue point, either a formatted start date or a histogram range.
        /// </summary>
        private List<string> GraphLbls { get; } = new List<string>();

        /// <summary>
        /// True draws one bar per stop, false draws a histogram; only CtlToConfig changes it.
        /// </summary>
        private bool IsBarGraph { get; set; } = true;

        /// <summary>
        /// Null until InitGraph creates it, so Draw dereferences null if Init has not run.
        /// </summary>
        public Annotation GraphInfoTool { get; set; }

        public override bool CanOutputImage => true;

        public override bool CanOutputExcel => true;

        /// <summary>
        /// Redraws at once; the chart type Draw uses is IsBarGraph, which is taken from the switch
        /// only in CtlToConfig.
        /// </summary>
        private void bolGraphType_ValueChanged(object sender, EventArgs e)
        {
            OnCtlChange(true);
            Draw(false);
        }

        /// <summary>
        /// Rebuilds all graph data, draws the series, sets the axis titles and then fills DetInfo
        /// from the same filtered values.
        /// </summary>
        private void CalcGraphData()
        {
            var pss = Seq.StopWorkTimeBaseData;
            var iOkPss = new List<ProcessStop>();

            var sType = Config.WorkTimeStopGraph; 

            foreach (var ps in pss)
            {
                var pNum = GetPartsNumKey(ps, sType);
                var nextPNum = GetNextPartsNum(ps);

                var nk = new StopPartsNameKey(pNum, nextPNum);
                // A stop is kept only when its key, built from its own and its next parts number
                // under the configured stop type, equals the configured detail key.
                if (nk.Equals(Config.StopDetPNumKey))
                {
                    iOkPss.Add(ps);
                }
            }
            // Sorting by start date makes bar index 0 the earliest stop, matching the date labels.
            iOkPss = iOkPss.OrderBy(x => x.StartDate).ToList();

            var values = iOkPss.Select(x => x.WorkerLinkWorkingTime).ToList();

            GraphValue.Clear();
            GraphLbls.Clear();

            if (IsBarGraph)
            {
                // Bar mode: X is 0, 1, 2 … n-1 and Y is each stop's working time, so three stops
                // give points (0,t0), (1,t1), (2,t2).
                GraphValue.AddRange(
                    values.Indexes().Select(x => x.ToDbl()),
                    values);
                GraphLbls.AddRange(iOkPss.Select(x => x.StartDate.ToString(ResStr(1))));
            }
            else
            {
                CalcHistogramData(iOkPss);
            }

            DrawGraph();

            graph.YAxis.Title.Text = IsBarGraph ? ResStr(2) : ResStr(3);
            graph.XAxis.Title.Text = IsBarGraph ? ResStr(4) : ResStr(5);

            // The statistics always describe the raw working times, even when the histogram is
            // shown.
            DetInfo.DataCount = values.Count;

            DetInfo.WorkTimeAve = values.AverageOrDefault();
            DetInfo.WorkTimeMid = values.Median();
            DetInfo.WorkTimeSum = values.Sum();
        }

        /// <summary>
        /// Bins the stops' working times into ceil(log2 n + 1) equal-width ranges starting at 0;
        /// for 10 stops, log2 10 ≈ 3.32, plus 1 is 4.32, so 5 bins.
        /// </summary>
        private void CalcHistogramData(List<ProcessStop> processStops)
        {
            int minSekkyCount = (Math.Log(processStops.Count, 2d) + 1d).Ceiling()
                .ToInt();
            Dictionary<Range<double>, int> dic = new Dictionary<Range<double>, int>();

            // Width is (largest time + 0.1) / bins; with a largest time of 9.9 and 5 bins it is
            // 2.0, giving ranges 0–2, 2–4, 4–6, 6–8 and 8–10. The added 0.1 keeps the last rounded
            // bound above the largest time.
            double diff = (processStops.MaxOrDefault(x => x.WorkerLinkWorkingTime, 1) +
                          0.1) /
                          minSekkyCount.ToDbl();

            for (int i = 0; i < minSekkyCount; i++)
            {
                // Bounds are rounded to one decimal, and each range's upper bound is computed
                // exactly like the next range's lower bound, so neighbouring ranges share an
                // endpoint.
                Range<double> range = new Range<double>(
                    Math.Round(diff*i, 1), Math.Round(diff*(i+1), 1));

                dic.Add(range, 0);

            }

            foreach (var processStop in processStops)
            {
                // Each stop is tested against every range and adds one to each range whose
                // Contains accepts it; the key list is copied so the loop writes counts without
                // enumerating the live key collection.
                foreach (var rangeKey in dic.Keys.ToList())
                {
                    if (rangeKey.Contains(processStop.WorkerLinkWorkingTime))
                    {
                        dic[rangeKey] ++;
                    }
                }
            }

            // Dictionary Keys and Values enumerate in the same order, so each count lines up with
            // its bin index and range label.
            GraphValue.AddRange(
                dic.Keys.ToList().Indexes().Select(x => x.ToDbl()),
                dic.Values.Select(x => x.ToDbl()));

            GraphLbls.AddRange(dic.Keys
                .Select(x => string.Format(ResStr(6), x.Min, x.Max)));
        }

        public override void ConfigToCtl()
        {
            bolGraphType.Value = IsBarGraph;
        }

        /// <summary>
        /// The work-change type names only the following part; every other type names both the
        /// preceding and the following part.
        /// </summary>
        private string CreateGraphTitle()
        {
            var nameKey = Config.StopDetPNumKey;

            if (Config.StopDetGraphType == StopSortType.WorkChange)
            {
                return string.Format(
                    ResStr(7),
                    nameKey.AftPartsName,
                    Config.StopDetGraphType.Name());
            }
            else
            {
                return string.Format(
                    ResStr(8),
                    nameKey.BefoPartsName, 
                    nameKey.AftPartsName, 
                    Config.StopDetGraphType.Name());
            }
        }

        public override void CtlToConfig()
        {
            IsBarGraph = bolGraphType.Value;
        }

        /// <summary>
        /// Always recomputes the data from the sequence, whatever the argument.
        /// </summary>
        public override void Draw(bool refreshGraphData = false)
        {
            CalcGraphData();

            GraphInfoTool.Text = DetInfo.GetStrings();
            graph.Header.Text = CreateGraphTitle();
        }

        /// <summary>
        /// Replaces all series with one bar series coloured by the configured stop type.
        /// </summary>
        private void DrawGraph()
        {
            graph.Series.Clear();
            var ser = graph.AddBarSeries(
                GraphValue.Xs,
                GraphValue.Ys,
                GraphLbls,
                StopSortTypeMixIn.GraphColor(Config.StopDetGraphType));
            ser.BarWidthPercent = 80;

            // Half a unit of padding on each side keeps the first and last bars, which sit at
            // whole-number X values, from being cut at the axis ends.
            graph.XAxis.Minimum = -0.5;
            graph.XAxis.Maximum = GraphValue.Xs.MaxOrDefault() + 0.5;
        }

        public override void Init()
        {
            InitGraph();
        }

        /// <summary>
        /// Sets fonts and axis styling, then creates the statistics annotation in the top right.
        /// </summary>
        private void InitGraph()
        {
            graph.SetAllFontName(ControlMixIn.ForcedFontName);

            graph.Header.Visible = true;
            graph.Header.Font.Size = 16;
            graph.Header.Font.Name = graph.Font.Name;

            #region X軸
            //タイトル
            graph.XAxis.Title.Font.Size = 9;
            //値ラベル
            graph.XAxis.Labels.Font.Size = 10;
            graph.XAxis.Labels.MultiLine = true;
            graph.XAxis.Labels.AutoSize = false;
            graph.XAxis.Labels.Visible = true;
            graph.XAxis.Labels.CustomSize = 40;
            graph.XAxis.Title.Visible = true;

            #endregion

            #region y軸側
            graph.YAxis.Title.Font.Size = 12;
            //Y軸 値ラベル
            graph.YAxis.Labels.Font.Size = 9;

            // Y starts at zero and its top is automatic with an offset, leaving room above the
            // tallest bar.
            graph.YAxis.Minimum = 0d;

            graph.YAxis.AutomaticMaximum = true;
            graph.YAxis.MaximumOffset = 50;
            #endregion
            // The X axis is manual because DrawGraph sets its bounds on each draw.
            graph.XAxis.Automatic = false;

            //グラフ横に表示する凡例（テキスト）
            Annotation annotation1 = new Steema.TeeChart.Tools.Annotation();
            graph.Tools.Add(annotation1);
            GraphInfoTool = annotation1;

            GraphInfoTool.AutoSize = true;
            GraphInfoTool.Position = AnnotationPositions.RightTop;
            GraphInfoTool.Shape.Brush.Color = Gui.BackColor;
            GraphInfoTool.Shape.Font.Name = graph.Font.Name;
            GraphInfoTool.Shape.Font.Size = 9;
            GraphInfoTool.Shape.Shadow.Visible = false;
            GraphInfoTool.Shape.Font.Color = Gui.TextColor;
            graph.AddDummySeries();
            graph.Refresh();
        }

        /// <summary>
        /// Writes the current labels and values to a sheet and adds a column chart built from them;
        /// it returns without writing if the save dialog yields no path.
        /// </summary>
        public override void OutputExcel()
        {
            var fileName = Seq.GetDefaultExcelPath();
            var ext = ".xlsx";
            var savePath = KmSaveFileDialog.ShowAndOpen(this, ext, fileName);
            if (savePath.IsNullOrEmpty())
            {
                return;
            }
            // グラフ表示のExcel出力
            BoolMixIn.IfFalseThenException(ExcelEPPlus.Write(savePath, "", book =>
            {
                Skin.Progress(ResStr(9), () =>
                {
                    //  データを添付
                    ExcelWorksheet temp = book.Sheets().FirstOrDefault();
                    if (temp == null)
                    {
                        temp = book.Sheets().Add("sheet1");
                    }
                    // Layout: A2 holds the Y-axis title, row 1 holds labels from column B and row
                    // 2 holds values beneath them; with 3 labels that is B1:D1 and B2:D2, and
                    // A1:D2 gets thin borders.
                    temp.Cells[2, 1].Value = graph.YAxis.Title.Text;
                    for (int i = 0; i < GraphLbls.Count; i++)
                    {
                        temp.Cells[1, 2 + i].Value = GraphLbls[i];
                    }
                    // GraphValue and GraphLbls are filled in equal numbers in both modes, so each
                    // value lands under its label.
                    for (int i = 0; i < GraphValue.Count; i++)
                    {
                        temp.Cells[2, 2 + i].Value = GraphValue.Ys[i];
                    }
                    var mainHeaderRange = temp.Cells[1, 2, 1, GraphLbls.Count + 1];
                    var mainDataRange = temp.Cells[2, 2, 2, GraphLbls.Count + 1];
                    temp.Cells[1, 1, 2, GraphLbls.Count + 1].Style.Border.Top.Style = ExcelBorderStyle.Thin;
                    temp.Cells[1, 1, 2, GraphLbls.Count + 1].Style.Border.Left.Style = ExcelBorderStyle.Thin;
                    temp.Cells[1, 1, 2, GraphLbls.Count + 1].Style.Border.Right.Style = ExcelBorderStyle.Thin;
                    temp.Cells[1, 1, 2, GraphLbls.Count + 1].Style.Border.Bottom.Style = ExcelBorderStyle.Thin;
                    // The chart is placed below the two data rows and reuses the on-screen titles
                    // and series colour.
                    var bar = temp.Drawings.AddChart("Bar", eChartType.ColumnStacked);
                    bar.SetPosition(3, 0, 0, 0);
                    bar.SetSize(1000, 800);
                    bar.Title.Text = graph.Header.Text;
                    bar.Legend.Remove();
                    bar.YAxis.Title.Text = graph.YAxis.Title.Text;
                    bar.XAxis.Title.Text = graph.XAxis.Title.Text;
                    var barSeries = bar.Series.Add(mainDataRange, mainHeaderRange);
                    barSeries.Fill.Color = StopSortTypeMixIn.GraphColor(Config.StopDetGraphType);
                    barSeries.Border.Fill.Color = System.Drawing.Color.Black;

                });
            }));
        }

        /// <summary>
        /// The selected value is a full file path, despite its variable name; the chart is saved
        /// there as a bitmap.
        /// </summary>
        public override void OutputImage()
        {
            var path = ".png";
            var dir = Seq.SelectWriteFile(this, path);
            if (dir.IsNullOrWhiteSpace())
            {
                return;
            }
            using (var bmp = graph.CreateBitmapForPrint())
            {
                bmp.Save(dir);
                Toast.Show(ResStr(10));
            }


        }

        /// <summary>
        /// Looks up this control's localized strings by number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("StopWorkTimeDetCtrl", no);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        private void InitializeComponent()
        {
            this.panel1 = new System.Windows.Forms.Panel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.bolGraphType = new Ralvero.Common.UI.BoolBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.graph);
            this.panel1.Controls.Add(this.linerPanel1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(786, 674);
            this.panel1.TabIndex = 0;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 100D;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0D;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100D;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0D;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Depth.RelativePosition = 1D;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100D;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0D;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100D;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0D;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100D;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0D;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Right.RelativePosition = 1D;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100D;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0D;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Pixels;
            this.graph.Axes.Top.RelativePosition = 1D;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.OptimizedBuffer;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 40);
            this.graph.Name = "graph";
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(216, 216, 216);
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Center;
            this.graph.ShowPosLabel = false;
            this.graph.Size = new System.Drawing.Size(786, 634);
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.TabIndex = 1;
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.WheelZoomAllow = null;
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.bolGraphType);
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Controls.Add(this.label1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(786, 40);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // bolGraphType
            // 
            this.bolGraphType.FalseText = "||ヒストグラム||";
            this.linerPanel1.SetHorizontalDock(this.bolGraphType, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolGraphType.IsVertical = false;
            this.bolGraphType.Location = new System.Drawing.Point(76, 0);
            this.bolGraphType.Name = "bolGraphType";
            this.bolGraphType.ReversArrange = false;
            this.bolGraphType.Size = new System.Drawing.Size(267, 40);
            this.bolGraphType.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
            this.bolGraphType.TabIndex = 1;
            this.bolGraphType.TrueText = "||棒グラフ||";
            this.bolGraphType.Value = true;
            this.linerPanel1.SetVerticalDock(this.bolGraphType, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolGraphType.ValueChanged += new System.EventHandler(this.bolGraphType_ValueChanged);
            // 
            // panel2
            // 
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(66, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 40);
            this.panel2.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 14);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(66, 12);
            this.label1.TabIndex = 0;
            this.label1.Text = "||表示グラフ||";
            this.linerPanel1.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // StopWorkTimeDetCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Name = "StopWorkTimeDetCtrl";
            this.Size = new System.Drawing.Size(786, 674);
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
