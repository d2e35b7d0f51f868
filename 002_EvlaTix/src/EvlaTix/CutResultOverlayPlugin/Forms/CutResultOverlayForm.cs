/*
 * Overlays cut results from several process ends of one target machine on a chart and exports them
 * to Excel. The machine and process buttons write into OverlayConfig and refresh the editor. When
 * the graph is refreshed, the checked grid rows, each tagged with a ProcessEnd, go to
 * GetGraphData, then DrawData runs and CheckGraphData compares counts. The result in GraphResults
 * with the latest EndDate (NewResult) supplies the trend list, trend interval and path used by the
 * value combo, highlight bands and export. GetGraphDataConfig.DataType decides whether
 * high-sampling data or ordinary trend data is read.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataShareFuncs.ShareConfigs;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using MsgBox = Ralvero.Common.UI.MsgBox;
using MsgButtons = Ralvero.Common.UI.MsgBoxButtons;
using Skin = Ralvero.Common.Data.Skin;

namespace EvlaTix.CutResultOverlayPlugin.Forms
{
    public sealed partial class CutResultOverlayForm : MdiChildFormBase
    {
        private System.ComponentModel.IContainer components;
        private KmSplitContainer splitMain;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Panel pnlPrgView;
        private System.Windows.Forms.Panel panel5;
        private Caption caption2;
        private KmButton btnSelectMcs;
        private Caption caption3;
        private Caption caption4;
        private System.Windows.Forms.DateTimePicker dtpEnd;
        private System.Windows.Forms.DateTimePicker dtpStart;
        private KmButton btnProcessList;
        private PrimaryButton btnRefreshGraph;
        private Editor editor;
        private TChartEx graph;
        private EvlaTix.KMV.Controls.PrgCodeViewCtrl ctrlPrgView;
        private LinerPanel panelEx2;
        private System.Windows.Forms.ComboBox cboValue;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox cboTools;
        private System.Windows.Forms.Label lblTools;
        private KmButton btnExcelOut;
        private LinerPanel linerPanel4;
        private System.Windows.Forms.Label lblMc;
        private LinerPanel linerPanel5;
        private LinerPanel linerPanel6;
        private LinerPanel linerPanel1;
        private LinerPanel linerPanel8;
        private KmPictureBox picDate;
        private LinerPanel linerPanel2;
        private System.Windows.Forms.Label lblProcess;
        private LinerPanel linerPanel7;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
        private System.Windows.Forms.DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
        private LinerPanelSeparator linerPanelSeparator1;
        private System.Windows.Forms.ComboBox cboLogNo;
        private System.Windows.Forms.Label lblLogNo;
        private LinerPanelSeparator linerPanelSeparator2;
        private OutputShortcutFileCtrl outputShortcutFileCtrl1;
        private TChartEx graphTimeValue;
        private KmSplitter kmSplitter1;
        private System.Windows.Forms.Panel panel1;
        private Caption caption1;
        private PanelEx panelEx1;
        private LegendView legendView;
        private Caption caption5;
        private System.Windows.Forms.Panel pnlHighSamplingConfig;
        private Caption caption6;
        private LinerPanel linerPanel10;
        private KmButton btnHighSamplingSelect;
        private System.Windows.Forms.Label lblHighSamplingName;
        private System.Windows.Forms.Panel pnlSelectProcess;
        private LinerPanel linerPanel3;
        private System.Windows.Forms.ComboBox cboDataType;
        private KmButton btnShowCutPathGraph;
        private System.Windows.Forms.Panel panel2;
        private PanelEx panelEx4;
        private LinerPanel linerPanel11;
        private KmButton btnGetProcessEnd;
        private LinerPanel linerPanel12;
        private LinerPanel linerPanel9;
        private System.Windows.Forms.Label lblSelectedCount;
        private System.Windows.Forms.Label lblItemTitle;
        private KmDataGridView dgvProcessEnd;
        private DataGridViewCheckBoxExColumn clmProcessCheck;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessStart;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProcessEnd;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmRunningTime;
        private KmButton btnGraphConfig;
        private LinerPanelSeparator linerPanelSeparator3;

        private OverlayGraphConfig GraphConfig { get; set; } = new OverlayGraphConfig();

        private bool ProcessEndChanged { get; set; }

        private List<ProcessEnd> ProcessEnds { get; set; } = new List<ProcessEnd>();
        /// <summary>
        /// The header row sits one row above the first data row, so the two values must stay
        /// adjacent.
        /// </summary>
        private readonly int ExcelDataWriteStartRow = 3;
        private readonly int ExcelHeaderWriteRow = 2;

        private bool GraphDrawn { get; set; }
        private Range<double> GraphXRange { get; set; }

        public Steema.TeeChart.Tools.ColorLine TimeValueCursor { get; set; }
        private Steema.TeeChart.Styles.Series FirstSeries { get; set; }
        private List<DateTime> GraphDateTimes { get; set; }
        private bool GraphDtUpdateFlag { get; set; }
        private List<CutResult> GraphResults { get; set; }
        /// <summary>
        /// TrendInfos, GetTrendInterval and CreateExcelOutData all read DataType from this config,
        /// not from OverlayConfig, to choose between high-sampling and ordinary data.
        /// </summary>
        private CutResultOverlayConfig GetGraphDataConfig { get; set; } = new CutResultOverlayConfig();

        private Operations Operations { get; set; }

        /// <summary>
        /// A refresh is refused unless this equals OverlayConfig.DataType, and the cut path graph
        /// is offered only when it is CutResult.
        /// </summary>
        public CutResultOverlayDataType ProcessSearchDataType { get; set; }
        private double SelectedMSecForTimeValue { get; set; } = -1;
        private Steema.TeeChart.Styles.Series Series { get; set; }
        /// <summary>
        /// Cleared on every successful graph refresh before DrawData runs.
        /// </summary>
        private Dictionary<DateTime, bool> SeriesVisibleSet { get; set; } = new Dictionary<DateTime, bool>();
        /// <summary>
        /// Filled only by SetConfigFromShare.
        /// </summary>
        private List<OverlayProcessEndConfig> ShareProcessEnds { get; set; } = new List<OverlayProcessEndConfig>();

        public bool EnableLoadDraw { get; set; }

        public CutResultOverlayForm()
        {
            // Controls must exist before the font change, the chart delegate and the captions
            // below touch them.
            InitializeComponent();
            ControlMixIn.ChangeFont(this);
            EvlaTix.KMLib.Controls.Gui.Init(this);
            OverlayConfig = new CutResultOverlayConfig();
            ProcessEnds = new List<ProcessEnd>();
            GraphResults = new List<CutResult>();
            Operations = new Operations();
            GraphDateTimes = new List<DateTime>();
            GraphDtUpdateFlag = false;
            FirstSeries = null;
            // The chart calls back into CreatePosStr to build its position text.
            graph.CreatePosStr = CreatePosStr;
            Series = null;

            btnExcelOut.Text = ResStr(1);
            lblTools.Text = ResStr(2);
            label1.Text = ResStr(3);
            btnRefreshGraph.Text = ResStr(4);
            btnProcessList.Text = ResStr(7);
            caption3.Text = ResStr(8);
            caption4.Text = ResStr(10);
            btnSelectMcs.Text = ResStr(11);
            caption2.Text = ResStr(12);
            ConfigTitle = ResStr(13);
            this.Text = ResStr(15);
            btnRefreshGraph.Text = ResStr(50);
            lblLogNo.Text = ResStr(53);
            btnGetProcessEnd.Text = ResStr(55);
            caption1.Text = ResStr(56);
            btnHighSamplingSelect.Text = ResStr(63);
            caption6.Text = ResStr(64);
            caption5.Text = ResStr(68);
            btnShowCutPathGraph.Text = ResStr(70);
            btnGraphConfig.Text = ResStr(71);
            clmProcessStart.HeaderText = ResStr(72);
            clmProcessEnd.HeaderText = ResStr(73);
            clmRunningTime.HeaderText = ResStr(74);
            lblItemTitle.Text = ResStr(75);

            // Stays hidden until a graph refresh succeeds; a failed refresh hides it again.
            splitMain.Visible = false;
            clmProcessEnd.DefaultCellStyle.Format = "yy/MM/dd HH:mm:ss";
            clmProcessStart.DefaultCellStyle.Format = "yy/MM/dd HH:mm:ss";
            clmRunningTime.DefaultCellStyle.Format = "0.000";
            legendView.HighlightForeColor = Color.Orange;
        }

        public override string MenuId => ViewerPlugin.MenuId;

        /// <summary>
        /// Get-only and created in the constructor, so Show and SetConfigFromShare copy values into
        /// it instead of replacing it.
        /// </summary>
        public CutResultOverlayConfig OverlayConfig { get; }

        public List<CutResultTrendInfo> TrendInfos
        {
            get
            {
                // With no results there is nothing to take trends from, so callers get an empty
                // list rather than null.
                if (NewResult is null)
                {
                    return new List<CutResultTrendInfo>();
                }

                var result = NewResult.PathResults[NewResult.TargetPathNo];

                if (GetGraphDataConfig.DataType.IsHighSampling())
                {
                    // High-sampling trend infos come from the target path's high-sampling result;
                    // otherwise the path result builds them from the newest result.
                    return result.HighSamplingResult.CutResultTrendInfos.ToList();
                }
                return result.TrendInfos(NewResult);
            }
        }

        private CutResultTrendInfo TrendInfo
        {
            get
            {
                // An empty trend list yields a fresh CutResultTrendInfo instead of an index error.
                if (!(0 < TrendInfos.Count))
                {
                    return new CutResultTrendInfo();
                }

                // The combo's selected item is used directly as an index into TrendInfos, so item
                // 2 picks TrendInfos[2]; the items must be valid indexes. TrendInfos is rebuilt on
                // each access, which rescans GraphResults.
                var selIndex = cboValue.SelectedItem<int>();
                return TrendInfos[selIndex];
            }
        }

        private PathResult NewPathResult
        {
            get
            {
                return NewResult?.PathResults[NewResult.TargetPathNo];
            }
        }
        /// <summary>
        /// Computed on each access by scanning GraphResults; nothing is cached.
        /// </summary>
        private CutResult NewResult
        {
            get
            {
                if (!(0 < GraphResults.Count))
                {
                    return null;
                }

                var newResult = new CutResult();
                foreach (var result in GraphResults)
                {
                    // Uses <=, so on equal end dates the later entry in the list wins: ends of
                    // 10:00, 12:00 and 12:00 return the third result.
                    if (newResult.EndDate <= result.EndDate)
                    {
                        newResult = result;
                    }
                }
                return newResult;
            }
        }

        private bool CanShowCutPathGraph => ProcessSearchDataType == CutResultOverlayDataType.CutResult &&
                                            OverlayConfig.TargetMc.MajorType.IsMc();

        /// <summary>
        /// Gives the milliseconds per trend sample, used to turn sample indexes into chart times;
        /// null yields 0.
        /// </summary>
        private double GetTrendInterval(CutResult res)
        {
            if (res is null)
            {
                return .0;
            }
            if (GetGraphDataConfig.DataType.IsHighSampling())
            {
                return res.TargetPathResult.HighSamplingResult.Info.TrendInterval;
            }
            return res.TrendInterval;
        }
        /// <summary>
        /// Rebuilt from the grid on every access, so the refresh handler and CheckGraphData each
        /// re-read the check boxes.
        /// </summary>
        private List<ProcessEnd> SelectedEnds
        {
            get
            {
                var ret = new List<ProcessEnd>();
                for (int r = 0; r < dgvProcessEnd.RowCount; r++)
                {
                    var row = dgvProcessEnd.Rows[r];
                    var check = row.Cells[0];
                    // An unset check cell counts as unchecked, and checked rows without a
                    // ProcessEnd tag are skipped.
                    if (check.Value != null && (bool)check.Value)
                    {
                        var end = row.Tag as ProcessEnd;
                        if (!(end is null))
                        {
                            ret.Add(end);
                        }
                    }
                }
                return ret;
            }
        }
        private bool ToolSupport => OverlayConfig.TargetMc.MajorType.ToolSupport();

        public void DrawHighLight(List<KeyValuePair<int, int>> highLights)
        {
            // Walks backwards so RemoveAt does not shift indexes that are still to be visited;
            // this removes every existing ColorBand before new ones are added.
            for (int i = graph.Tools.Count - 1; i >= 0; i--)
            {
                if (graph.Tools[i] is Steema.TeeChart.Tools.ColorBand)
                {
                    graph.Tools.RemoveAt(i);
                }
            }

            foreach (var highLight in highLights)
            {
                // The pair (int.MinValue, int.MaxValue) is skipped and draws no band.
                if (highLight.Key == int.MinValue && highLight.Value == int.MaxValue)
                {
                    continue;
                }

                var band = new Steema.TeeChart.Tools.ColorBand();
                band.Pen.Color = Color.FromKnownColor(KnownColor.Highlight);
                band.Brush.Color = Color.FromArgb(32, Color.FromKnownColor(KnownColor.Highlight));
                graph.Tools.Add(band);
                band.StartLine.AllowDrag = false;
                band.EndLine.AllowDrag = false;
                band.Axis = graph.XAxis;
                band.StartLine.Draw3D = false;
                band.EndLine.Draw3D = false;
                band.DrawBehind = true;
                band.Active = true;

                // Key and Value are sample indexes scaled by the newest result's interval, e.g.
                // 100 and 250 at 10 ms become bands from 1,000 ms to 2,500 ms, converted to chart
                // units.
                var trendInterval = GetTrendInterval(NewResult);
                var start = TimeSpan.FromMilliseconds(highLight.Key * trendInterval).ToDblForTChart();
                var end = TimeSpan.FromMilliseconds(highLight.Value * trendInterval).ToDblForTChart();
                band.Start = start;
                band.End = end;
            }
        }

        /// <summary>
        /// Builds a new form, copies the given config into it rather than sharing it, and hands it
        /// to the viewer as a child window.
        /// </summary>
        public static void Show(CutResultOverlayConfig config, bool enableLoadDraw = true)
        {
            var form = new CutResultOverlayForm();
            form.OverlayConfig.CopyFrom(config);
            form.EnableLoadDraw = enableLoadDraw;
            Program.Viewer.AddChildForm(form);
        }

        internal void SetConfigFromShare(CutResultOverlayShareConfig config)
        {
            OverlayConfig.CopyFrom(config.Config);
            // A new list is built, so later changes to the share config's list do not change the
            // form's list, though the items themselves are shared.
            ShareProcessEnds = new List<OverlayProcessEndConfig>(config.ProcessEnds);
            EnableLoadDraw = config.Calculated;
        }

        #region イベントハンドラ


        /// <summary>
        /// Needs a newest path result; without one an error is shown and no file dialog opens.
        /// </summary>
        private void btnExcelOut_Click(object sender, EventArgs e)
        {
            if (NewPathResult is null)
            {
                Program.ShowErrMsgBox(ResStr(49));
                return;
            }

            var path = Path.Combine(Program.Viewer.DocPath, @"MultiCutResult_" + DateTime.Now.ToYYMMDD_HHMM(true) +
                                                            @".xlsx");
            var excelPath = KmSaveFileDialog.ShowAndOpen(this, "*", path);

            // A cancelled dialog yields an empty path and the export stops silently.
            if (excelPath.IsNullOrEmpty())
            {
                return;
            }

            // A false result from the progress run shows a generic error; only a true result shows
            // the completion toast.
            if (
                Skin.Progress(ResStr(25), () => WriteDataToExcel(excelPath)).Not()
            )
            {
                Program.ShowErrMsgBox();
                return;
            }

            Toast.Show(ResStr(26));
        }


        /// <summary>
        /// Lists processes sorted by key, lets the user pick one, and stores a new PipeProcessInfo
        /// built from the choice; cancelling leaves the config unchanged.
        /// </summary>
        private void btnProcessList_Click(object sender, EventArgs e)
        {
            var config = OverlayConfig;
            var processes = SearchProcessInfos();
            var frm = new KmSelectForm<PipeProcessInfo>();
            frm.SetItems(processes, x => x.ProcessKey);
            if (frm.ShowDialogAndDispose().Equals(DialogResult.OK).Not())
            {
                return;
            }
            var process = frm.SelectedValue;
            config.TargetProcess = new PipeProcessInfo(process);
            editor.Update(false);
        }

        private List<PipeProcessInfo> SearchProcessInfos()
        {
            var cond = CreateSearchCondition();
            var processes = new List<PipeProcessInfo>();
            // The search runs inside the progress call and assigns the outer list, which stays
            // empty if the lambda never assigns it.
            Skin.Progress(ResStr(32), () =>
                {
                    processes = Program.Viewer.Service.SearchDwhProcessList(cond);
                }
            );
            // An ordinal sort keeps the order independent of the current culture.
            processes.Sort((x, y) => string.Compare(x.ProcessKey, y.ProcessKey, StringComparison.Ordinal));
            return processes;
        }

        /// <summary>
        /// Returns a fresh Operations for the target machine and date range; the form's own
        /// Operations property is not changed.
        /// </summary>
        public Operations ReadOperations(DateTime beginDate, DateTime endDate)
        {
            var ops = new Operations();
            ops.Read(OverlayConfig.TargetMc, beginDate, endDate);
            return ops;
        }

        private void btnRefreshGraph_Click(object sender, EventArgs e)
        {
            // Refuses to draw unless process ends are loaded and at least one row is checked.
            if (ProcessEnds.Count <= 0 || SelectedEnds.Count <= 0)
            {
                MsgBox.Show(ResStr(33));
                return;
            }

            if (OverlayConfig.DataType != ProcessSearchDataType)
            {
                MsgBox.Show(ResStr(59));
                return;
            }

            Skin.Log(this.Method(), "", () =>
            {
                try
                {
                    // Order matters: data is fetched before visibility is reset and drawing
                    // starts, and the count check needs the fetched results.
                    GetGraphData(SelectedEnds);
                    SeriesVisibleSet.Clear();
                    DrawData();
                    CheckGraphData();
                    splitMain.Visible = true;
                }
                catch
                {
                    // On any failure the chart area is hidden and the exception rethrown; the
                    // finally block still repaints the form.
                    splitMain.Visible = false;
                    throw;
                }
                finally
                {
                    this.Refresh();
                }
            });
            editor.Update();
        }

        /// <summary>
        /// [対象機械選択]ボタンが押された時の処理
        /// </summary>
        private void btnSelectMcs_Click(object sender, EventArgs e)
        {
            var mcList = Program.Viewer.DbManager.GetMcList(false, true, false, false);
            Skin.Progress(ResStr(60), () =>
            {
                // High-sampling machine filtering applies only for that data type; the
                // overlay-support filter applies to every type.
                if (OverlayConfig.DataType == CutResultOverlayDataType.HighResolutionSampling)
                {
                    mcList = HighSamplingFuncs.FilterMcInfos(mcList);
                }
                mcList = mcList.Where(x => x.MajorType.CutResultOverlaySupport()).ToList();
            });

            var selectedMc = mcList.SelectItem(this, OverlayConfig.TargetMc);

            // A null selection, as on cancel, keeps the current target machine.
            if (!(selectedMc is null))
            {
                OverlayConfig.TargetMc = selectedMc;
                editor.Update(false);
            }
        }

        private void cboValue_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // The graph is redrawn under a progress display first, and the axes are set only after
            // the drawing.
            Skin.Progress(ResStr(35), DrawGraph);
            SetGraphAxis();
        }

        private void CheckGraphData()
        {
            // Warns when fewer or more results came back than ends were checked, e.g. 5 checked
            // but 4 results.
            if (GraphResults.Count != SelectedEnds.Count)
            {
                MsgBox.Show(ResStr(36));
            }
        }

        /// <summary>
        /// Builds one export record per result, keeping only samples at valid indexes for tool
        /// numbers and for each trend.
        /// </summary>
        private List<OutPutData> CreateExcelOutData()
        {
            var outDatas = new List<OutPutData>();
            foreach (var result in GraphResults)
            {
                var outData = new OutPutData();
                outData.CutBeginDate = result.BeginDate;
                outData.CutEndDate = result.EndDate;
                var pathResult = result.PathResults[result.TargetPathNo];
                // Each result is dated with its own trend interval, not the newest result's.
                var times = GetGraphDataConfig.DataType.IsHighSampling()
                    ? result.TargetPathResult.HighSamplingResult.GetDates(GetTrendInterval(result))
                    : result.GetDates(GetTrendInterval(result));
                var validIndexes = GetValidIndexes(result, times, Tool.InvalidNo, PrgSpan.InvalidLogNo, pathResult);
                // Tool numbers are read with this result's target path number and the times
                // of this result.
                var toolNoList = result.PathResults[result.TargetPathNo].GetToolNos(times);
                // Indexes past the end of the tool list are dropped rather than raising an error.
                outData.ToolNos = validIndexes.Where(x => x <= toolNoList.Count - 1).Select(x => toolNoList[x]).ToList();
                // The trend list comes from the newest result but is applied to every result's
                // path.
                var opeTime = TrendInfos.FirstOrDefault(x => x.TrendType.HasValue && x.TrendType.Value.Equals(CutResultTrendType.OperationTime));
                if (!(opeTime is null))
                {
                    var rawTrend = GetTrendValues(pathResult, opeTime);
                    // With valid indexes [0, 3, 7] and 5 raw values, index 7 is dropped and the
                    // values at 0 and 3 are kept.
                    outData.TrendValues.Add(opeTime, validIndexes.Where(x => x <= rawTrend.Count - 1).Select(x => rawTrend.ValueOrDefault(x)).ToList());
                }

                foreach (var trend in TrendInfos)
                {
                    // The operation-time trend was already added above, so this skip keeps it from
                    // being added twice.
                    if (outData.TrendValues.ContainsKey(trend))
                    {
                        continue;

                    }

                    var rawTrend = GetTrendValues(pathResult, trend);
                    outData.TrendValues.Add(trend, validIndexes.Where(x => x <= rawTrend.Count - 1).Select(x => rawTrend.ValueOrDefault(x)).ToList());
                }

                outDatas.Add(outData);
            }

            return outDatas;

        }

        #endregion イベントハンドラ
    }
}
