/*
 * Shows a stacked area chart of per-item power values over dates, taken from a PowerTransitionSeq,
 * next to a panel of settings. An Editor copies values between the setting controls and Seq.Config
 * through the steps registered in Flow. Load connects the machine and currency sources, pushes the
 * config into the controls, draws once, then starts Seq.RefreshAsync. Draw is the single redraw
 * entry point: it updates enabled states and controls, rebuilds every chart series and axis in
 * DrawGraph, then sets the drill-down path label. The left axis carries the values, Y2Axis carries
 * percentages, and two added right-hand axes show CO2 and price scales derived from the left axis
 * range.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Steema.TeeChart;
using Steema.TeeChart.Styles;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMV.Controls;
using EvlaTix.KMVL;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.PowerTransitionPlugin
{
    internal partial class PowerTransitionForm : MdiChildFormBase
    {
        /// <summary>
        /// Extra right-hand vertical axes created once in InitGraph; DrawGraph rescales them on
        /// every draw from the left axis limits and places them outside Y2Axis.
        /// </summary>
        private Steema.TeeChart.Axis _co2Axis;
        private Steema.TeeChart.Axis _priceAxis;

        /// <summary>
        /// Assigned only outside design mode, so in the designer Seq stays null and none of the
        /// steps below run.
        /// </summary>
        private PowerTransitionSeq Seq { get; }
        public PowerTransitionForm(PowerTransitionSeq seq)
        {
            InitializeComponent();

            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);

            this.ChangeFont();
            this.RefreshTabIndex();

            // Set before InitGraph installs the hover callbacks, which read Seq whenever the chart
            // asks for position text.
            Seq = seq;

            InitGraph();

            // Replaces the designer placeholder texts with strings fetched by number through
            // ResStr.
            btnExcelOutput.Text = ResStr(3);
            mcSelectCtrl.Text = ResStr(4);
            checkablePanel1.Text = ResStr(5);
            checkablePanel2.Text = ResStr(6);
            dateRangeCtrl.Text = ResStr(7);
            btnRefresh.Text = ResStr(8);
            btnUndoConfig.Text = ResStr(9);
            bolPercentage.FalseText = ResStr(10);
            bolPercentage.TrueText = ResStr(11);

            ConfigTitle = ResStr(12);
            Text = ResStr(13);

            pnlCo2Emission.Text = ResStr(18);
            lblCo2EmissionCoefficient.Text = ResStr(19);

            pnlElectricityPrice.Text = ResStr(20);
            labelElectricityPrice.Text = ResStr(21);
        }

        public override string MenuId => ViewerPlugin.MenuId;

        private void PowerTransitionForm_Load(object sender, EventArgs e)
        {
            // A delegate rather than a copy, so the control reads Seq.Mcs each time it needs the
            // machine list.
            mcSelectCtrl.GetMcInfosFunc = () => Seq.Mcs;

            cboCurrencyType.Items.Set(CurrencyTypeMixin.GetAll(), x => CurrencyTypeMixin.Name(x));

            numCo2EmissionCoefficient.SetRange(Seq.Config.Co2Emission.CoefficientRange);
            numElectricityPricePerUnit.SetRange(Seq.Config.ElectricityPrice.PricePerUnitRange);

            // Seq.SelectedMcs is replaced with what the control's validation returns, before the
            // editor copies it into mcSelectCtrl below.
            Seq.SelectedMcs = mcSelectCtrl.ValidateMcInfos(Seq.SelectedMcs);

            // With doCtlToConfig false the editor only pushes Seq.Config into the controls, so the
            // designer's default control values are not read back into the config.
            editor.Update(doCtlToConfig: false);

            // Draws the current state first, then starts a refresh that clears existing data.
            Draw();

            Seq.RefreshAsync(doClear: true);
        }

        private void PowerTransitionForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Ends the Seq when the form closes.
            Seq.Term();
        }

        public void Draw()
        {
            // InvokeIfRequired lets Draw be called from a thread other than the UI thread.
            this.InvokeIfRequired(() => 
            {
                // Child controls are disabled while Seq.IsBusy, and the chart panel and Excel
                // button stay hidden or disabled until Seq.Result is valid.
                SetChildControlsEnabled(Seq.IsBusy.Not());
                pnlMain.Visible = Seq.Result.IsValid;
                btnExcelOutput.Enabled = Seq.Result.IsValid;
                btnUndoConfig.Enabled = Seq.CanUndoConfig;

                // Pushes config into the controls again so values changed in Seq.Config appear in
                // the form.
                editor.Update(doCtlToConfig: false);

                DrawGraph();

                // Runs after DrawGraph because CreateDrillDownPathText reads legend.ItemCount,
                // which DrawGraph fills.
                lblDrillDownPath.Text = CreateDrillDownPathText();
            });
        }


        private void btnExcelOutput_Click(object sender, EventArgs e)
        {
            // Passes the current stacked or percentage mode to the Excel output.
            Seq.WriteExcel(this, IsPercentage);
        }

        //
        // 編集用
        //

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Flow builds a new EditorFlow on every access, so each call runs on freshly
            // registered steps over the current Seq.Config.
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }


        private void editor_Validate(object sender, EventArgs e)
        {
            Seq.Validate();
        }

        /// <summary>
        /// Shared handler for every setting control; it calls editor.Update with default arguments,
        /// unlike Load and Draw, which pass doCtlToConfig false.
        /// </summary>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            editor.Update();
        }


        private Ralvero.Common.UI.EditorFlow<PowerTransitionConfig> Flow
        {
            get
            {
                var flow = new EditorFlow<PowerTransitionConfig>(Seq.Config);

                // Fills the aggregate-type items from Seq.Config.AggregateTypes before the next
                // step binds the combo's value, so the selection is set against a filled list.
                flow.Add(() =>
                {
                    cboAggregateType.Items.Set(Seq.Config.AggregateTypes, x => x.Name());
                });
                flow.Add(cboAggregateType, x => x.AggregateType);

                flow.AddConfigToCtl(() =>
                {
                    dateRangeCtrl.SetValue(Seq.Config.SpanStart, Seq.Config.SpanEnd);
                });

                // Tuple deconstruction assigns start and end from one GetValue call.
                flow.AddCtlToConfig(() =>
                {
                    (Seq.Config.SpanStart, Seq.Config.SpanEnd)
                    = dateRangeCtrl.GetValue();
                });

                // Same fill-then-bind order as the aggregate combo, using every
                // TransitionGroupType value.
                flow.Add(() =>
                {
                    cboGroupType.Items.Set(TransitionGroupTypeMixIn.GetAll(), x => x.Name());
                });
                flow.Add(cboGroupType, x => x.GroupType);

                // The machine selection is kept in Seq.SelectedMcs, not in Seq.Config.
                flow.AddConfigToCtl(() =>
                {
                    mcSelectCtrl.McInfos = Seq.SelectedMcs;
                });

                flow.AddCtlToConfig(() =>
                {
                    Seq.SelectedMcs = mcSelectCtrl.McInfos;
                });

                // The config holds doubles and the NumericBox controls hold decimals, so each
                // direction converts.
                flow.AddConfigToCtl(() =>
                {
                    pnlCo2Emission.TitleChecked = Seq.Config.Co2Emission.IsEnabled;
                    numCo2EmissionCoefficient.Value = Seq.Config.Co2Emission.Coefficient.ToDecimal();

                    pnlElectricityPrice.TitleChecked = Seq.Config.ElectricityPrice.IsEnabled;
                    numElectricityPricePerUnit.Value = Seq.Config.ElectricityPrice.PricePerUnit.ToDecimal();
                });

                flow.AddCtlToConfig(() =>
                {
                    Seq.Config.Co2Emission.IsEnabled = pnlCo2Emission.TitleChecked;
                    Seq.Config.Co2Emission.Coefficient = numCo2EmissionCoefficient.Value.ToDbl();

                    Seq.Config.ElectricityPrice.IsEnabled = pnlElectricityPrice.TitleChecked;
                    Seq.Config.ElectricityPrice.PricePerUnit = numElectricityPricePerUnit.Value.ToDbl();
                });

                // Binds the currency combo, whose items are filled in Load.
                flow.Add(cboCurrencyType, x => x.ElectricityPrice.CurrencyType);

                return flow;
            }
        }

        //
        // グラフ
        //
        private void InitGraph()
        {
            // Placeholder ranges; DrawGraph sets the real axis ranges on every draw.
            Graph.XAxis.Minimum = 0;
            Graph.XAxis.Maximum = 100;
            Graph.XAxis.Title.Visible = false;
            Graph.XAxis.Title.Text = "";
            Graph.XAxis.Increment = 1;
            // Font sizes are scaled by ControlMixIn.ForcedFontSizeRate, e.g. 10 at a rate of 1.2
            // gives 12.
            Graph.XAxis.Labels.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;

            Graph.YAxis.Minimum = 0;
            Graph.YAxis.Maximum = 100;
            Graph.YAxis.Title.Visible = true;
            Graph.YAxis.Title.Text = ResStr(1);
            Graph.YAxis.Increment = 1;
            Graph.YAxis.Labels.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;
            Graph.YAxis.Title.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;

            Graph.Y2Axis.Minimum = 0;
            Graph.Y2Axis.Maximum = 100;
            Graph.Y2Axis.Title.Visible = true;
            Graph.Y2Axis.Title.Text = ResStr(2);
            Graph.Y2Axis.Title.Angle = 90;
            Graph.Y2Axis.Increment = 1;
            Graph.Y2Axis.Labels.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;
            Graph.Y2Axis.Title.Font.SizeFloat = 10 * ControlMixIn.ForcedFontSizeRate;
            Graph.Y2Axis.Grid.Visible = false;

            Graph.Panel.MarginLeft = 40;
            Graph.Panel.MarginTop = 20;
            Graph.Panel.MarginBottom = 30;

            Graph.Zoom.SetParam();
            Graph.Panning.Allow = ScrollModes.Both;

            Graph.Axes.DrawBehind = false; // 軸を最背面にしない。

            // The chart calls these to build the hover text and to place its label.
            Graph.CreatePosStr = CreatePosStr;
            Graph.CreatePosLabelLocation = CreatePosLabelLocation;

            { // 右Y軸を作る
                _co2Axis = Graph.AddAxis();
                _priceAxis = Graph.AddAxis();

                // Both added axes copy their pen, title and label styling from Y2Axis and sit on
                // the right side; "#,##0.#" shows 12345.67 as "12,345.7".
                foreach (var axis in List.New(_co2Axis, _priceAxis))
                {
                    var axis1 = Graph.Y2Axis;
                    axis.Init();
                    axis.SetZoomable(true);
                    axis.OtherSide = true;
                    axis.AxisPen.Color = axis1.AxisPen.Color;
                    axis.Title.Angle = axis1.Title.Angle;
                    axis.Title.Font.Color = axis1.Title.Font.Color;
                    axis.Title.Font.SizeFloat = axis1.Title.Font.SizeFloat;
                    axis.Labels.Angle = axis1.Labels.Angle;
                    axis.Labels.Font.SizeFloat = axis1.Labels.Font.SizeFloat;
                    axis.PositionUnits = PositionUnits.Pixels;
                    axis.Grid.Visible = false;
                    axis.Increment = 1;
                    axis.Labels.ValueFormat = "#,##0.#";
                }
            }

            Graph.Refresh();
        }

        private string CreatePosStr(Point pt)
        {
            // Only area series carry a PowerTransitionResultItem tag, so hovering the date label
            // series, the sum line, a dummy series or empty space gives "".
            var series = Graph.GetHitSeries(pt.X, pt.Y);
            var item = series?.TagOrDefault<PowerTransitionResultItem>();
            if (item == null) return "";

            // The screen X is converted to an axis value and rounded to a date index, e.g. 2.6
            // becomes 3; a negative index gives "".
            var index = (int)Math.Round(series.XScreenToValue(pt.X));
            if (index < 0) return "";

            var value = item.Values[index];

            var valueStrs = new List<string>();

            valueStrs.Add(item.Name);
            // N0 formats the value with group separators and no decimals, e.g. 1234.4 becomes
            // "1,234".
            valueStrs.Add($@"{Graph.YAxis.Title.Text}:{value:N0}");

            // The CO2 and price lines appear only when their axes are visible, which DrawGraph
            // sets from the config's IsEnabled flags.
            if (_co2Axis.Visible)
            {
                valueStrs.Add(string.Format(ResStr(14), Seq.Result.CalcCo2EmissionValue(value)));
            }

            if (_priceAxis.Visible)
            {
                valueStrs.Add(string.Format(ResStr(15), Seq.Config.ElectricityPrice.CurrencyType.Name(), Seq.Result.CalcElectricityPriceValue(value)));
            }

            return valueStrs.JoinStr("\n");
        }

        private Point CreatePosLabelLocation(Point pt, Size size)
        {
            // Puts the label above and left of the pointer with a 5 px gap, e.g. point (200,150)
            // and size (80,40) give (115,105).
            return new Point(pt.X - size.Width - 5, pt.Y - size.Height - 5);
        }

        private string CreateDrillDownPathText()
        {
            // Returns "" when the legend is empty or no machines are selected.
            if (legend.ItemCount < 1) return "";

            var mcs = Seq.SelectedMcs;
            if (mcs.IsNullOrEmpty()) return "";

            // For each level from country to machine name, shows the value shared by every
            // selected machine, or "..." when they differ; cs.First() is safe because mcs is
            // non-empty here.
            var names = new List<System.Func<MachineInfo, string>>()
            {
                x => x.Country,
                x => x.Company,
                x => x.Factory,
                x => x.Building,
                x => x.LineName,
                x => x.Name,
            }.ToList(getter =>
            {
                var cs = mcs.ToList(getter);
                var c0 = cs.First();
                if (cs.All(x => x == c0)) return c0;
                return "...";
            });

            // Number of levels shown depends on the group type, e.g. Factory gives 4: country >
            // company > factory > building; any other type gives 0 and so "".
            var num = Seq.Config.GroupType switch
            {
                TransitionGroupType.Country => 2,
                TransitionGroupType.Company => 3,
                TransitionGroupType.Factory => 4,
                TransitionGroupType.Building => 5,
                TransitionGroupType.LineName => 6,
                _ => 0,
            };

            return names.Take(num).JoinStr(" > ");
        }

        private void AddDateLblSeries()
        {
            // One point per date at y = -1, carrying the date texts as labels and kept out of the
            // legend.
            var xs = Seq.Result.DateTexts.Indexes().ToList();
            var s = Graph.AddLineAndPointsSeries(xs, xs.Select(_ => -1).ToList(), Color.Black);
            s.Visible = true;
            s.ShowInLegend = false;
            s.Labels.AddRange(Seq.Result.DateTexts);
        }

        private void DrawGraph()
        {
            // Every draw resets zoom and rebuilds all series from Seq.Result.
            Graph.ResetZoom();
            Graph.Series.Clear();

            AddDateLblSeries();

            foreach (var resultItem in Seq.Result.Items) DrawGraph(resultItem);

            DrawSumGraph();

            // Adds one dummy series bound to each vertical axis: left, right, CO2 and price.
            Graph.AddDummySeries().VertAxis = VerticalAxis.Left;
            Graph.AddDummySeries().VertAxis = VerticalAxis.Right;
            Graph.AddDummySeries().CustomVertAxis = _co2Axis;
            Graph.AddDummySeries().CustomVertAxis = _priceAxis;

            legend.ColorTextEnabled = false;
            legend.ForeColor = Gui.TextColor;
            // The legend receives the series in reverse of the order they were added.
            legend.SetItems(Graph.Series.Reverse());

            Graph.XAxis.Minimum = 0;
            // The X range covers the date indexes, 0 to the last index of Seq.Result.Dates.
            Graph.XAxis.Maximum = Seq.Result.Dates.LastIndex();

            Graph.YAxis.AdjustMax(0.1, limitMin: 0);
            Graph.YAxis.AdjustDiv(num: 7);

            // Y2Axis is shown only in percentage mode, when the area series are bound to the right
            // axis.
            Graph.Y2Axis.Visible = IsPercentage;
            Graph.Y2Axis.AdjustDiv(num: 7);

            {
                var set = Seq.Config.Co2Emission;
                _co2Axis.Visible = set.IsEnabled;
                _co2Axis.Title.Text = ResStr(16);
                // The CO2 range is computed from the left axis limits, so CO2 ticks line up with
                // the power values at the same height.
                _co2Axis.Minimum = Seq.Result.CalcCo2EmissionValue(Graph.YAxis.Minimum);
                _co2Axis.Maximum = Seq.Result.CalcCo2EmissionValue(Graph.YAxis.Maximum);
                _co2Axis.AdjustDiv(num: 7);
                Graph.Refresh(); // 軸が変わると目盛の幅が変わるので更新してから後の作業をする。
                // A negative offset of Y2Axis's width moves this axis outside Y2Axis; AxisWidth is
                // 0 when Y2Axis is hidden.
                _co2Axis.RelativePosition = -AxisWidth(Graph.Y2Axis);
            }

            {
                var set = Seq.Config.ElectricityPrice;
                _priceAxis.Visible = set.IsEnabled;
                _priceAxis.Title.Text = string.Format(ResStr(17), set.PricePerUnit, set.CurrencyType.Name());
                _priceAxis.Minimum = Seq.Result.CalcElectricityPriceValue(Graph.YAxis.Minimum);
                _priceAxis.Maximum = Seq.Result.CalcElectricityPriceValue(Graph.YAxis.Maximum);
                _priceAxis.AdjustDiv(num: 7);
                Graph.Refresh(); // 軸が変わると目盛の幅が変わるので更新してから後の作業をする。
                // The price axis sits outside both Y2Axis and the CO2 axis.
                _priceAxis.RelativePosition = -AxisWidth(Graph.Y2Axis) - AxisWidth(_co2Axis);
            }

            // Right margin is the summed axis widths minus 10, e.g. 0, 80 and 90 give 160; if all
            // three are hidden this is -10, and anything below 20 becomes 40.
            Graph.Panel.MarginRight = AxisWidth(Graph.Y2Axis) + AxisWidth(_co2Axis) + AxisWidth(_priceAxis) - 10;
            if (Graph.Panel.MarginRight < 20) Graph.Panel.MarginRight = 40; // 右側凡例対応によるマージン調整

            // ズーム可能最小値を正しく描画できるよう調整
            foreach (var axis in Ralvero.Common.Data.List.New(Graph.XAxis, Graph.YAxis, Graph.Y2Axis, _co2Axis, _priceAxis))
            {
                // Fixes each axis's zoom limits to the range just computed.
                axis.SetLimitMin(axis.Minimum);
                axis.SetLimitMax(axis.Maximum);
            }

            Graph.Refresh();
        }

        private static double AxisWidth(Steema.TeeChart.Axis axis)
        {
            var dm = 20;
            // Width of a visible axis is its widest label plus title height plus 20, e.g. 45 + 15
            // + 20 = 80; a hidden axis takes no space.
            return axis.Visible ? axis.MaxLabelsWidth() + axis.Title.Height + dm : 0;
        }

        private void DrawGraph(PowerTransitionResultItem resultItem)
        {
            var color1 = resultItem.Color;
            // Fills each area with the item's color blended 10% toward black.
            var color = color1.Blend(Color.Black, 0.1);

            var area = Graph.AddAreaSeries(resultItem.Values.Indexes().ToList(), resultItem.Values, color);
            area.Labels.AddRange(Seq.Result.DateTexts);
            area.ShowInLegend = true;
            area.Title = resultItem.Name;
            // Percentage mode stacks to 100% on the right axis; otherwise values stack on the left
            // axis.
            area.Stacked = IsPercentage ? CustomStack.Stack100 : CustomStack.Stack;
            area.Color = color;
            area.AreaLines.Color = color;
            area.LinePen.Width = 2;
            area.LinePen.Color = Color.Black;
            // The tag links the series back to its item for the hover text and for drill-down.
            area.Tag = resultItem;
            area.VertAxis = IsPercentage ? VerticalAxis.Right : VerticalAxis.Left;
        }

        private void DrawSumGraph()
        {
            // The sum line is drawn only in percentage mode; no axis is assigned to it here.
            if (IsPercentage.Not()) return;

            var line = Graph.AddLineAndPointsSeries<int, double>(Seq.Result.SumValues.Indexes().ToList(), Seq.Result.SumValues, Color.Red);
            line.Labels.AddRange(Seq.Result.DateTexts);
            line.Pointer.VertSize = line.Pointer.HorizSize = 2;
            line.ShowInLegend = false;
        }

        private void btnUndoConfig_Click(object sender, EventArgs e)
        {
            Seq.UndoConfig();
        }

        private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e)
        {
            // IfFalseThenException turns a false result from writing the shared config into an
            // exception.
            ShareFileMngLib.OutputShareConfig(Seq.Config).IfFalseThenException();
        }

        private void btnRefresh_Click(object sender, EventArgs e)
        {
            Seq.RefreshAsync(doClear: true);
        }

        /// <summary>
        /// Drillダウン
        /// </summary>
        private void Graph_MouseClick(object sender, MouseEventArgs e)
        {
            // Only a left click triggers drill-down.
            if (e.Button != MouseButtons.Left) return;

            // マウスダウン中に移動してたらズームのドラッグ処理中とみなし何もしない。
            if (Graph.MouseLeftDownDistance >= 10) return;

            // Only clicks on an area series, which carries a result item tag, drill down.
            var series = Graph.GetHitSeries(e.X, e.Y);
            var item = series?.TagOrDefault<PowerTransitionResultItem>();
            if (item == null) return;

            Seq.DoDrillDown(item);
        }

        private void bolPercentage_ValueChanged(object sender, EventArgs e)
        {
            // Redraws everything, because stacking mode and the axis used depend on IsPercentage.
            Draw();
        }

        private bool IsPercentage => bolPercentage.Value;

        /// <summary>
        /// Looks up a string by number under the "PowerTransitionForm" key.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("PowerTransitionForm", no);
    }
}
