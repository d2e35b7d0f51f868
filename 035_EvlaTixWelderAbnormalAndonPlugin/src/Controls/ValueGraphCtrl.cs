/*
 * Shows a scatter chart of one chosen value per abnormal level, red reference lines, a strip of
 * daily warning colors and an andon header, all inside one dashboard control. The host calls Init
 * once, then DrawGraph with a DashboardGraphData whenever data arrives, and Draw to refill the
 * value combo box and the header. DrawGraph stores the data in CurrentGraphData and rebuilds both
 * charts from it; the hover text and the double-click handler read the same data back through each
 * point series' Tag and the NearestPoint tools kept in NearestToolList. Picking a value in the
 * combo box only raises GraphValueChange and redraws nothing itself.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Enums;
using EvlaTix.ViewerPluginBase;
using EvlaTix.WelderAbnormalAndonPlugin.Dashboards;
using EvlaTix.WelderAbnormalAndonPlugin.Enums;
using GalleVio.AzureDb;
using GalleVio.Enums;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.WelderAbnormalAndonPlugin.Controls
{
    public partial class ValueGraphCtrl : UserControl, IDashboardCtrl
    {
        /// <summary>
        /// Starts with an empty handler so OnGraphValueChange can invoke it without a null check.
        /// </summary>
        public event EventHandler<GraphValueChangeEventArgs> GraphValueChange = (e, o) => { };

        public ValueGraphCtrl()
        {
            // The charts exist only after InitializeComponent, so the hover-text callback on
            // graph1 is set after it.
            InitializeComponent();
            // マウスカーソルの座標表示
            graph1.CreatePosStr = CreatePosStr;
            // Placeholder status text; Draw replaces it with the newest level's display string.
            lblStatus.Text = ResStr(9);
        }

        /// <summary>
        /// 右上のコンボボックスのVariableの指定。
        /// InitではTrendTypeで初期化される。
        /// </summary>
        public GraphVariableValueType GraphValueType { get; set; }

        /// <summary>
        /// 起動時に指定された
        /// コンボボックスの値はこれから決定される
        /// </summary>
        internal CutResultTrendType TrendType { get; set; }
        /// <summary>
        /// Filled by DrawGraph from the graph data and read only by Draw for the andon label and
        /// colors.
        /// </summary>
        internal WelderAbnormalWarningType NewestWelderAbnormalLv { get; set; }

        /// <summary>
        /// Null until the first DrawGraph; CreatePosStr and graphStatus_GetAxisLabel return early
        /// on null, while the drawing methods expect it to be set.
        /// </summary>
        DashboardGraphData CurrentGraphData { get; set; }

        /// <summary>
        /// Holds one NearestPoint per point series, in the same order as graph1.Tools; rebuilt on
        /// every DrawGraph1 so a hovered series can be matched to its tool.
        /// </summary>
        List<NearestPoint> NearestToolList { get; } = new List<NearestPoint>();

        /// <summary>
        /// 最初の起動時とデータ更新完了時
        /// </summary>
        public void Draw()
        {
            // Replaces the items with the value types valid for TrendType, showing each by its
            // Name().
            cboGraphValue.Items.Set(
                GraphVariableValueTypeMixin.GetValueList(TrendType),
                x => x.Name()
                );
            // Reselects the current GraphValueType, which Init set to the default or DrawGraph set
            // from the data.
            cboGraphValue.SelectItem(GraphValueType);
            int maxWidth = cboGraphValue.Font
                .MaxPreferredWidth(
                GraphVariableValueTypeMixin
                .GetValueList(TrendType)
                .Select(x => x.Name())
                );
            // Adds 30 pixels to the widest item text for the drop-down button, never below 100: a
            // widest text of 120 gives 150, one of 50 gives 100.
            cboGraphValue.Width = Math.Max(100, maxWidth + 30);

            // Andon表示データ
            lblValueName.Text = AndonSeq.GetTrendValueName(TrendType);
            // Resource 1 for the date trend, resource 2 for every other trend.
            lblValueAxis.Text = TrendType.Equals(CutResultTrendType.CctDate) ?
                ResStr(1) :
                ResStr(2);

            lblStatus.Text = NewestWelderAbnormalLv.DisplayStr();
            lpAndon.BackColor = NewestWelderAbnormalLv.BackColor();

            // One text color derived from the status label's background serves both labels, so the
            // header text stays uniform.
            var col = lblValueAxis.ForeColor = lblStatus.ForeColor = lblStatus.BackColor.BackToFore();
            lblValueName.ForeColor = col;
            // Both separators use the andon background blended halfway toward black.
            sepAndon2.SeparatorColor = sepAndon1.SeparatorColor = lpAndon.BackColor.Blend(Color.Black, 0.5);
        }

        /// <summary>
        /// CctTimes and CctTime get resource 3 and 4; CctDate gets an empty name because Init puts
        /// its date title on the X axis instead; any other value throws.
        /// </summary>
        public static string GetAxisName(CutResultTrendType type)
        {
            switch (type)
            {
                case CutResultTrendType.CctTimes:
                    return ResStr(3);
                case CutResultTrendType.CctTime:
                    return ResStr(4);
                case CutResultTrendType.CctDate:
                    return "";
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        // Draw 前に呼んで良い
        // 最初の起動時のみ
        public void Init()
        {
            // Overwrites any GraphValueType set earlier with the default for TrendType, so Init
            // has to run before Draw for the combo box to select a valid item.
            GraphValueType = GraphVariableValueTypeMixin.GetDefaultType(TrendType);
            // ダミーデータセットを追加しておく
            graph1.AddDummySeries();
            // For the two count/time trends this title stays on Y, because DrawGraph1 writes the
            // value name to X; for the date trend DrawGraph1 writes the value name to Y.
            graph1.YAxis.Title.Text = GetAxisName(TrendType);
            // 自動スケールを無効化
            graph1.XAxis.Automatic = false;
            // Y limits are computed by DrawGraph1 from the data instead.
            graph1.YAxis.AutomaticMinimum = false;
            graph1.YAxis.AutomaticMaximum = false;

            if (TrendType.Equals(CutResultTrendType.CctDate))
            {
                graph1.XAxis.Title.Text = ResStr(5);
            }

            // 左右のマージンを設定する
            graph1.Panel.MarginLeft = 40;
            graph1.Panel.MarginRight = 40;

            graphStatus.AddDummySeries();

            graphStatus.YAxis.AutomaticMinimum = false;
            graphStatus.XAxis.AutomaticMinimum = false;

            // Same 40-pixel side margins as graph1, so the status strip spans the same width as
            // the scatter plot above it.
            graphStatus.Panel.MarginLeft = 40;
            graphStatus.Panel.MarginRight = 40;
        }

        /// <summary>
        /// データ更新完了時等
        /// </summary>
        internal void DrawGraph(DashboardGraphData graphData)
        {
            // These are stored before drawing because DrawGraph1 and DrawStateGraph read the
            // properties, not the argument; the andon header changes only when Draw is called
            // afterwards.
            GraphValueType = graphData.GraphValueType;
            CurrentGraphData = graphData;
            NewestWelderAbnormalLv = graphData.NewestWarningType;

            DrawGraph1();
            DrawStateGraph();
        }

        void cboGraphValue_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // Reports the chosen type together with the current TrendType; GraphValueType stays
            // unchanged until the next DrawGraph.
            var type = cboGraphValue.SelectedItem<GraphVariableValueType>();
            OnGraphValueChange(
                new GraphValueChangeEventArgs()
                {
                    TrendType = TrendType,
                    ValueType = type
                });
        }

        string CreatePosStr(Point pt)
        {
            if (CurrentGraphData is null)
            {
                return "";
            }

            // Returns empty text unless the mouse is over a points series, so the red reference
            // lines never show hover text.
            var series = graph1.GetHitSeries(pt.X, pt.Y);
            if (series is not Points ptS)
            {
                // 点グラフ以外は対象外とする
                return "";
            }

            // The tool's Point is the index of the point nearest the mouse within that series.
            var target = NearestToolList.FirstOrDefault(x => x.Series.Equals(ptS));
            if (target is null)
            {
                return "";
            }

            // The Tag holds the ValueInfoList set in DrawPointGraph, so the point index also
            // indexes the info list; an index outside the list yields null and empty text.
            var dList = ptS.TagOrDefault<List<GraphValueInfo>>();
            int pointIx = target.Point;
            GraphValueInfo valInfo = dList.ValueOrDefault(pointIx);

            if (valInfo is null)
            {
                return "";
            }

            var labelList = new List<string>();
            var valueList = new List<object>();

            // Pairs are added in matching order, Y title and value first, then X, level, end date
            // and parts number, and JoinPosInfo joins the two lists.
            labelList.Add(graph1.YAxis.Title.Text);
            valueList.Add(valInfo.YValue);

            bool useDate = TrendType.Equals(CutResultTrendType.CctDate) ||
                           GraphValueType.Equals(GraphVariableValueType.Date);
            labelList.Add(graph1.XAxis.Title.Text);
            // The same date test as DrawGraph1, so the hover text shows MM/dd exactly when the
            // axis shows dates.
            valueList.Add(
                useDate ?
                    valInfo.XValue.ToDateTimeForTChart().ToString("MM/dd") :
                    valInfo.XValue);

            labelList.Add(ResStr(6));
            valueList.Add(valInfo.AbnormalLv.ValueName());

            labelList.Add(ResStr(7));
            valueList.Add(valInfo.EndDate);

            labelList.Add(ResStr(8));
            valueList.Add(valInfo.PartsNumber);

            return graph1.JoinPosInfo(labelList, valueList.Select(x => x?.ToString()));
        }

        void DrawAbnormalAreaGraph()
        {
            // Value types without an abnormal area get no reference lines.
            if (!GraphValueType.AbnormalAreaEnabled())
            {
                return;
            }

            // The largest X over both level dictionaries, stretched by half so the lines run past
            // the last point: a largest X of 200 gives 300.
            double chartMaxX = Math.Max(CurrentGraphData.LvValues.MaxOrDefault(x => x.Value.XValues.MaxOrDefault()), CurrentGraphData.NewestLvValues.MaxOrDefault(x => x.Value.XValues.MaxOrDefault()));
            chartMaxX *= 1.5;

            // Both lines have slope 1, offset by AbnormalDifMin and AbnormalDifMax: with min −5
            // and max 5 the lower one runs through (0, −5) and (300, 295), the upper one through
            // (0, 5) and (300, 305); the −1000 start keeps them in view to the left of 0.
            if (!TrendType.Equals(CutResultTrendType.CctDate))
            {
                var max = CurrentGraphData.AbnormalDifMax;
                var min = CurrentGraphData.AbnormalDifMin;
                var dis = max - min;

                // 全領域 - カット条件 ～ カット条件 + 範囲(正常)
                var normalDown = graph1.AddLineSeries(
                    new List<double> { -1000, 0, chartMaxX },
                    new List<double> { -1000 + min, min, chartMaxX + min },
                    Color.Red);
                normalDown.LinePen.Visible = true;
                normalDown.LinePen.Color = Color.Red;
                normalDown.LinePen.Width = 2;

                // 全領域 - カット条件 + 差の範囲 - 範囲(要確認) ～ カット条件 + 範囲(要確認)
                var normalUp = graph1.AddLineSeries(
                    new List<double> { -1000, 0, chartMaxX },
                    new List<double> { -1000 + dis + min, max, chartMaxX + max },
                    Color.Red);
                normalUp.LinePen.Visible = true;
                normalUp.LinePen.Color = Color.Red;
                normalUp.LinePen.Width = 2;

                return;
            }

            // On a date trend a single horizontal line at AbnormalDifMax spans from one day before
            // the first day to one day after the last.
            var minusDate = CurrentGraphData.DayList.Min().AddDays(-1);
            var plusDate = CurrentGraphData.DayList.Max().AddDays(1);

            var line = graph1.AddLineSeries(
                new List<DateTime> { minusDate, plusDate },
                new List<double> { CurrentGraphData.AbnormalDifMax, CurrentGraphData.AbnormalDifMax },
                Color.Red);
            line.LinePen.Visible = true;
            line.LinePen.Color = Color.Red;
            line.LinePen.Width = 2;
        }

        void DrawGraph1()
        {
            // Series, tools and NearestToolList are cleared together so the tool list keeps
            // matching the point series added below.
            graph1.Series.Clear();
            graph1.Tools.Clear();
            NearestToolList.Clear();

            // The reference lines are added before the point series.
            DrawAbnormalAreaGraph();

            // Older points use 7-pixel diagonal crosses, the newest points 10-pixel diamonds with
            // no outline.
            DrawPointGraph(CurrentGraphData.LvValues, false);
            DrawPointGraph(CurrentGraphData.NewestLvValues, true);

            (TrendType.EqualsAny(CutResultTrendType.CctTimes, CutResultTrendType.CctTime) ?
                graph1.XAxis : graph1.YAxis).Title.Text = GraphValueType.Name();

            bool useDate = TrendType.Equals(CutResultTrendType.CctDate) ||
                               GraphValueType.Equals(GraphVariableValueType.Date);
            var xMax = Math.Max(CurrentGraphData.LvValues.MaxOrDefault(x => x.Value.XValues.MaxOrDefault()), CurrentGraphData.NewestLvValues.MaxOrDefault(x => x.Value.XValues.MaxOrDefault()));
            var xMin = Math.Min(CurrentGraphData.LvValues.MinOrDefault(x => x.Value.XValues.MinOrDefault()), CurrentGraphData.NewestLvValues.MinOrDefault(x => x.Value.XValues.MinOrDefault()));
            var xDis = xMax - xMin;
            // Date mode applies whenever the trend is by date or the chosen value is a date, and
            // then the range comes from DayList, not from the point values.
            if (useDate)
            {
                // 日時グラフで最大値がループして巻き戻ってしまうのを防ぐ
                // 0点から+1日分までを範囲指定とする
                Axis a = graph1.XAxis;
                a.Minimum = CurrentGraphData.DayList.Min().ToDblForTChart();
                a.Maximum = CurrentGraphData.DayList.Max().AddDays(1).ToDblForTChart();

                a.Labels.DateTimeFormat = "MM/dd";
                a.Increment = 1;
            }
            else
            {
                graph1.XAxis.Labels.DateTimeFormat = "";
                // Pads 10% above the largest X and 1% below the smallest: X from 0 to 50 gives an
                // axis from −0.5 to 55; equal values give zero padding.
                graph1.XAxis.Maximum = xMax + xDis * 0.1;
                graph1.XAxis.Minimum = xMin - xDis * 0.01;
                graph1.XAxis.Increment = 0.1;
            }

            graph1.YAxis.AutomaticMaximum = false;
            graph1.YAxis.AutomaticMinimum = false;

            var yMax = Math.Max(CurrentGraphData.LvValues.MaxOrDefault(x => x.Value.YValues.MaxOrDefault()), CurrentGraphData.NewestLvValues.MaxOrDefault(x => x.Value.YValues.MaxOrDefault()));
            var yMin = Math.Min(CurrentGraphData.LvValues.MinOrDefault(x => x.Value.YValues.MinOrDefault()), CurrentGraphData.NewestLvValues.MinOrDefault(x => x.Value.YValues.MinOrDefault()));
            var yDis = yMax - yMin;

            // The Y axis gets the same 10% and 1% padding from the Y values of both dictionaries.
            graph1.YAxis.Maximum = yMax + yDis * 0.1;
            graph1.YAxis.Minimum = yMin - yDis * 0.01;
        }

        void DrawPointGraph(Dictionary<WelderAbnormalLvType, GraphValues> lvDict, bool isNewest)
        {
            bool useDate = TrendType.Equals(CutResultTrendType.CctDate) ||
                               GraphValueType.Equals(GraphVariableValueType.Date);
            // One point series per level, colored by that level.
            foreach (var (lv, graphValues) in lvDict)
            {
                var xValues = graphValues.XValues;
                Points ptSeries;
                if (useDate)
                {
                    var dateValues = xValues
                        .Select(x => x.ToDateTimeForTChart())
                        .ToList();
                    ptSeries = graph1.AddPointsSeries(dateValues, graphValues.YValues, lv.GraphColor());
                }
                else
                {
                    ptSeries = graph1.AddPointsSeries(xValues, graphValues.YValues, lv.GraphColor());
                }

                ptSeries.Pointer.Style = isNewest ?
                    PointerStyles.Diamond : PointerStyles.DiagCross;
                ptSeries.Pointer.Pen.Width = 2;
                if (isNewest)
                {
                    ptSeries.Pointer.Pen.Visible = false;
                }

                ptSeries.Pointer.HorizSize = isNewest ? 10 : 7;
                ptSeries.Pointer.VertSize = isNewest ? 10 : 7;
                // Lets CreatePosStr and graph1_ClickSeries map a point index back to its value
                // info.
                ptSeries.Tag = graphValues.ValueInfoList;

                // An invisible NearestPoint used only to find the point under the mouse for the
                // hover text.
                var ntSeries = new NearestPoint(ptSeries);
                ntSeries.Pen.Visible = false;
                ntSeries.DrawLine = false;
                ntSeries.Brush.Visible = false;

                NearestToolList.Add(ntSeries);
                graph1.Tools.Add(ntSeries);
            }
        }

        void DrawStateGraph()
        {
            var graph = graphStatus;
            graph.Series.Clear();

            // Each warning entry adds a stacked one-unit horizontal bar in its level's background
            // color, so the colors line up in list order.
            var data = CurrentGraphData.WarningList;
            foreach (var (day, lv) in data)
            {
                var col = lv.BackColor();
                var serie = graph.AddHorizBarSeries(new List<int> { 1 },
                                             new List<int> { 0 },
                                             new List<string> { "" },
                                             col);
                serie.MultiBar = MultiBars.Stacked;
                serie.Marks.Visible = false;
                serie.AutoMarkPosition = false;
                // 高さ％は０～１００で指定。
                serie.BarHeightPercent = 100;
                serie.SideMargins = false;
                serie.Pen.Color = col;
            }

            graph.XAxis.AutomaticMaximum = false;
            // With 7 entries the X maximum is 6.
            graph.XAxis.Maximum = data.Count - 1;                 // 表示する期間日数 マイナス１
            graph.XAxis.AutomaticMinimum = true;
            graph.YAxis.Automatic = true;

            graph.XAxis.Increment = 1;
        }

        void graph1_ClickSeries(object sender,
            Steema.TeeChart.Styles.Series s,
            int valueIndex,
            MouseEventArgs e)
        {
            // Single clicks are ignored; only a double click opens the form.
            if (e.Clicks < 2)
            {
                return;
            }

            // A series whose Tag holds no info list, or an index outside it, leaves the click
            // unhandled; this also covers the reference lines.
            if (s.TagOrDefault<List<GraphValueInfo>>()?
                .ValueOrDefault(valueIndex) is not GraphValueInfo valInfo)
            {
                return;
            }

            // Opens the cut result form for the machine in the data at the point's start date,
            // passing −1 unchanged as the last argument.
            Program.Viewer.ShowCutResultForm(
                CurrentGraphData.McInfo,
                valInfo.StartDate,
                -1);
        }

        // X軸は通常０～Ｎ連番　日時グラフ時のみ、X軸目盛表示メソッドを自作する上で日付を文字に変換したいので GetAxisLabel で処理
        void graphStatus_GetAxisLabel(object sender, GetAxisLabelEventArgs e)
        {
            if (CurrentGraphData is null)
            {
                return;
            }

            string sVal = e.LabelText;
            if (sVal.IsNullOrEmpty())
            {
                return;
            }

            // A label that is not an integer falls back to int.MinValue and is left unchanged.
            int val = Ralvero.Common.Data.StringMixIn.ToInt(sVal, int.MinValue);
            if (val.Equals(int.MinValue))
            {
                return;
            }

            // X軸に表示する日付文字列をDateTimeに絞り込む
            DateTime dt = CurrentGraphData.DayList.Min();

            // 連番を加算した日付を取得
            e.LabelText = dt.AddDays(val).ToString("MM/dd");
        }

        #region Event

        /// <summary>
        /// Raises the event with this control as sender.
        /// </summary>
        void OnGraphValueChange(GraphValueChangeEventArgs e)
        {
            GraphValueChange(this, e);
        }

        #endregion

        /// <summary>
        /// Resource strings are looked up by this control's class name and a number.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ValueGraphCtrl), no);
    }
}
