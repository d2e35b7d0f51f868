/*
 * Shows and edits a machine's process model in an MDI child form: a timeline graph of model items
 * (processing and pause segments), a grid of recorded pauses and a pause histogram. All data comes
 * from a ModelEditSeq and its ViewModel. The form hooks the sequence's SeqChanged event to Draw,
 * which rebuilds every view from the view model. Button handlers forward to the sequence (Refresh,
 * SelectModel, UpdateMcProcessModel). The sequence is initialised in Form_Shown under a progress
 * display and terminated when the form closes, so Form_Load's first Draw runs before Init.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb.Plugin;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.OperationForecastPlugin.McProcessModelEdit
{
  public partial class ModelEditForm : MdiChildFormBase
  {
    /// <summary>
    /// Single holder of the form's state; created in the constructor and read by every drawing
    /// method through its ViewModel and Config.
    /// </summary>
    private readonly ModelEditSeq _seq;
    private LinerPanel linerPanel1;
    private PrimaryButton btnRefresh;
    private CheckableMcSelectCtrl mcSelectCtrl;
    private System.Windows.Forms.Panel pnlHistgram;
    private System.Windows.Forms.Panel pnlHistory;
    private System.Windows.Forms.Panel pnlModelEdit;
    private LinerPanel lpi1;
    private System.Windows.Forms.Label lblMcName;
    private LinerPanel linerPanel3;
    private System.Windows.Forms.Label lblPauseHistogram;
    private LinerPanel linerPanel2;
    private System.Windows.Forms.Label lblPauseHistory;
    private KmDataGridView pauseDgv;
    private System.Windows.Forms.Panel pnlModel;
    private CheckablePanel checkablePanel1;
    private LinerPanel linerPanel7;
    private KmButton btnModelSelect;
    private System.Windows.Forms.Label lblProcess;
    private Editor editor;
    private System.Windows.Forms.Label lblPartsNum_pre;
    private System.Windows.Forms.Label lblMcName_pre;
    private System.Windows.Forms.Label lblPartsNum;
    private System.Windows.Forms.Label lblProcessName_pre;
    private System.Windows.Forms.Label lblProcessDuration;
    private System.Windows.Forms.Label lblProcessName;
    private System.Windows.Forms.Label lblProcessDuration_pre;
    private System.Windows.Forms.Panel pnlProcessColor;
    private System.Windows.Forms.Panel pnPauseColor;
    private System.Windows.Forms.Label lblPauseColor;
    private System.Windows.Forms.Label lblProcessColor;
    private System.Windows.Forms.Panel pnlProcessInfo;
    private TChartEx modelGraph;
    private System.Windows.Forms.Panel pnlFrame;
    private System.Windows.Forms.Panel panelLine2;
    private LinerPanel lmi2;
    private KmButton btnUpdateModel;
    private System.Windows.Forms.Panel s2;
    private NumericBox numFrameDuration;
    private System.Windows.Forms.Panel s1;
    private System.Windows.Forms.Label lblFrameDuration_pre;
    private LinerPanel lmi1;
    private System.Windows.Forms.Label lblFrameInfo;
    private System.Windows.Forms.Panel panelLine1;
    private DataGridViewTextBoxColumn clmStartDate;
    private DataGridViewTextBoxColumn clmPauseTime;
    private DataGridViewTextBoxColumn clmWorkerLinkWorkingTime;
    private TChartEx histogram;
    private SplitterEx splitterEx1;
    private System.Windows.Forms.Panel pnlHistgramMargin;
    private System.Windows.Forms.Label lblModelDate;
    private System.Windows.Forms.Label label1;
    private KmButton btnDebugModelOut;
    private KmButton btmAddManual;
    private LinerPanel pnlManual;
    private KmButton btnDeleteManual;
    private System.Windows.Forms.LinkLabel lblManual;
    private System.Windows.Forms.Label lblNoManual;
    private LinerPanel pnlManualFileName;
    private System.Windows.Forms.Panel panel1;
    private System.Windows.Forms.Panel panel2;
    private System.Windows.Forms.Panel pnlGraphZoom;
    private KmButton btnGraphZoomOut;
    private KmButton btnGraphZoomIn;
    private System.Windows.Forms.Panel panel3;
    private System.Windows.Forms.Panel panel5;
    private System.Windows.Forms.Label lblNextProcessingTime;
    private System.Windows.Forms.Panel s3;
    private System.Windows.Forms.Label lblMainPrg;
    private System.Windows.Forms.Label label3;
    private LinerPanel linerPanel4;
    private KmButton btnTimeReset;
    private System.Windows.Forms.Panel panel6;
    private NumericBox numCalcPauseTime;
    private System.Windows.Forms.Panel panel7;
    private System.Windows.Forms.Label label4;
    private KmSplitter kmSplitter1;
    private System.Windows.Forms.Label label2;

    /// <summary>
    /// Identifies the menu entry this child form belongs to, taken from the plugin's constants.
    /// </summary>
    public override string MenuId => ViewerPlugin.McProcessModelEditMenuId;

    public ModelEditForm()
    {
      this.InitializeComponent();
      // In the designer only InitializeComponent runs; the localisation, the sequence and the
      // chart setup below are skipped.
      if (Program.IsDesignMode)
        return;
      EvlaTix.KMLib.Controls.Gui.Init(this);
      Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
      Ralvero.Common.UI.ControlMixIn.RefreshTabIndex(this);
      this.btnRefresh.Text = this.ResStr(7);
      this.mcSelectCtrl.Text = this.ResStr(8);
      this.btnUpdateModel.Text = this.ResStr(9);
      this.lblFrameDuration_pre.Text = this.ResStr(10);
      this.lblFrameInfo.Text = this.ResStr(11);
      this.lblProcessColor.Text = this.ResStr(12);
      this.lblPauseColor.Text = this.ResStr(13);
      this.lblProcessDuration_pre.Text = this.ResStr(14);
      this.lblProcessName_pre.Text = this.ResStr(15);
      this.lblPartsNum_pre.Text = this.ResStr(16);
      this.lblMcName_pre.Text = this.ResStr(17);
      this.clmStartDate.HeaderText = this.ResStr(18);
      this.clmPauseTime.HeaderText = this.ResStr(19);
      this.clmWorkerLinkWorkingTime.HeaderText = this.ResStr(20);
      this.lblPauseHistory.Text = this.ResStr(21);
      this.histogram.Axes.Bottom.Labels.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Bottom.Title.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Depth.Labels.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Depth.Title.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.DepthTop.Labels.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.DepthTop.Title.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Left.Labels.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Left.Title.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Right.Labels.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Right.Title.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Top.Labels.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Axes.Top.Title.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Footer.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Header.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Legend.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.Legend.Title.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.SubFooter.Font.Name = Ralvero.Common.ResString.FontName;
      this.histogram.SubHeader.Font.Name = Ralvero.Common.ResString.FontName;
      this.lblPauseHistogram.Text = this.ResStr(22);
      this.checkablePanel1.Text = this.ResStr(23);
      this.btnModelSelect.Text = this.ResStr(24);
      this.Text = this.ResStr(25);
      this.label1.Text = this.ResStr(26);
      this.lblNoManual.Text = this.ResStr(34);
      this.btmAddManual.Text = this.ResStr(35);
      this.label3.Text = this.ResStr(36);
      this.label2.Text = this.ResStr(45);
      this.btnTimeReset.Text = this.ResStr(46);
      this.label4.Text = this.ResStr(47);
      // The sequence is created after the labels are set, and each SeqChanged raised from then on
      // triggers a full Draw.
      this._seq = new ModelEditSeq();
      this._seq.SeqChanged += (_, __) => this.Draw();
      // The machine selector does not own a list; it asks the sequence for machine infos on
      // demand.
      this.mcSelectCtrl.GetMcInfosFunc = new Func<List<EvlaTix.KMLib.MachineInfo>>(this._seq.GetMcInfosFunc);
      this.modelGraph.Walls.Back.Color = EvlaTix.KMLib.Controls.Gui.BackColor;
      this.modelGraph.Legend.Visible = false;
      this.modelGraph.ShowPosLabel = true;
      this.modelGraph.Axes.Visible = true;
      // The X axis is time along the model, starting at zero; its upper limit is set per draw in
      // DrawModelGraph.
      this.modelGraph.XAxis.Minimum = 0.0;
      Ralvero.Common.UI.AxisMixIn.SetLimitMin(this.modelGraph.XAxis, this.modelGraph.XAxis.Minimum);
      // The Y axis is hidden and fixed to 0..1 because every model shape is placed inside that
      // band (block 0..1, text bands 0.1..0.5 and 0.5..0.8).
      this.modelGraph.YAxis.Visible = false;
      this.modelGraph.YAxis.Minimum = 0.0;
      Ralvero.Common.UI.AxisMixIn.SetLimitMin(this.modelGraph.YAxis, 0.0);
      this.modelGraph.YAxis.Maximum = 1.0;
      Ralvero.Common.UI.AxisMixIn.SetLimitMax(this.modelGraph.YAxis, 1.0);
      // Panning is limited to the vertical direction with the left button; the horizontal view is
      // set by DrawModelGraph from the zoom rate.
      this.modelGraph.Panning.Allow = Steema.TeeChart.ScrollModes.Vertical;
      this.modelGraph.Panning.MouseButton = MouseButtons.Left;
      // Hover text and its position come from CreatePosStr and CreatePosLabelLocation below.
      this.modelGraph.CreatePosStr = new Func<Point, string>(this.CreatePosStr);
      this.modelGraph.CreatePosLabelLocation = new Func<Point, Size, Point>(this.CreatePosLabelLocation);
      this.histogram.Walls.Back.Color = EvlaTix.KMLib.Controls.Gui.BackColor;
      this.histogram.Panel.Gradient.Visible = false;
      this.histogram.Walls.Back.Visible = false;
      this.histogram.ShowPosLabel = false;
      // With a minimum of -0.5 and increment 1, the histogram bars placed at indexes 0, 1, 2… sit
      // centred in their slots.
      this.histogram.XAxis.Minimum = -0.5;
      this.histogram.XAxis.Increment = 1.0;
      this.histogram.XAxis.MinorTicks.Visible = false;
      this.histogram.XAxis.Title.Text = this.ResStr(1);
      this.histogram.XAxis.Title.Visible = true;
      this.histogram.XAxis.Title.Font.Size = 9;
      this.histogram.XAxis.Labels.Visible = true;
      this.histogram.XAxis.Labels.Font.SizeFloat = 9f * Ralvero.Common.UI.ControlMixIn.ForcedFontSizeRate;
      this.histogram.YAxis.Minimum = 0.0;
      this.histogram.YAxis.Increment = 1.0;
      this.histogram.YAxis.MinorTicks.Visible = false;
      this.histogram.YAxis.Title.Text = this.ResStr(2);
      this.histogram.YAxis.Title.Visible = true;
      this.histogram.YAxis.Title.Font.Size = 9;
      this.histogram.YAxis.Labels.Visible = true;
      this.histogram.YAxis.Labels.Font.SizeFloat = 9f * Ralvero.Common.UI.ControlMixIn.ForcedFontSizeRate;
      // The debug model output button is shown only when the viewer config enables developer
      // debugging.
      this.btnDebugModelOut.Visible = Program.Viewer.Config.DeveloperDebug;
      this.numCalcPauseTime.ForeColor = EvlaTix.KMLib.Controls.Gui.TextColor;
    }

    /// <summary>
    /// Draws with whatever the view model holds before Init runs in Form_Shown.
    /// </summary>
    private void Form_Load(object sender, EventArgs e) => this.Draw();

    private void Form_Shown(object sender, EventArgs e)
    {
      // The form is disabled while Init runs inside the progress display and re-enabled after it;
      // the editor is updated once that call returns.
      Ralvero.Common.Data.Skin.Progress(this.ResStr(3), () =>
      {
        this.Enabled = false;
        this._seq.Init();
        this.Enabled = true;
      });
      this.editor.Update(false);
    }

    /// <summary>
    /// Ends the sequence when the form is closed.
    /// </summary>
    private void Form_FormClosed(object sender, FormClosedEventArgs e) => this._seq.Term();

    /// <summary>
    /// Returns a new list each time so ForEach can be used over the panel's control collection.
    /// </summary>
    private List<Control> PnlFrameInnerCtrls => this.pnlFrame.Controls.Cast<Control>().ToList<Control>();

    /// <summary>
    /// Redraws every part of the form from the sequence's view model; the work is wrapped in
    /// InvokeIfRequired so SeqChanged can call it without first checking the thread.
    /// </summary>
    public void Draw()
    {
      Ralvero.Common.UI.ControlMixIn.InvokeIfRequired(this, () =>
      {
        ModelEditFormVM viewModel = this._seq.ViewModel;
        // The process label shows the key built from the configured process; Refresh is usable
        // only while that config is valid.
        this.lblProcess.Text = McProcessModelMixin.ToProcessKeyForModel(this._seq.Config.Process);
        this.btnRefresh.Enabled = this._seq.Config.IsValid;
        this.lblMcName.Text = viewModel.MachineInfo.Name;
        this.lblPartsNum.Text = viewModel.ProcessModel.PartsNum;
        this.lblProcessName.Text = viewModel.ProcessModel.ProcessName;
        this.lblModelDate.Text = viewModel.ProcessModel.ProcessStartDate.ToYYMMDD_HHMM(false);
        this.lblProcessDuration.Text = this.ResStr(4).FormatStr(viewModel.ProcessModel.Duration);
        this.lblMainPrg.Text = viewModel.ProcessModel.MainPrgNo;
        // Next processing time is taken in minutes for the selected item. Above one minute it is
        // formatted into ResStr(27); one minute or less, including zero or negative, shows the
        // fixed ResStr(37) text instead.
        double totalMinutes = viewModel.ProcessModel.GetNextProcessingTime(viewModel.SelectedModelInfo).TotalMinutes;
        if (totalMinutes > 1.0)
          this.lblNextProcessingTime.Text = this.ResStr(27).FormatStr(McState.FormatMinutesStr(new double?(totalMinutes), 1));
        else
          this.lblNextProcessingTime.Text = this.ResStr(37);
        OperationManualInfo manualInfo = viewModel.OperationManualInfo;
        // The manual panel appears only when manuals can be used and the model has a non-blank
        // process GUID. Inside it, the "no manual" label and the file name panel are mutually
        // exclusive on manualInfo.IsValid.
        this.pnlManual.Visible = viewModel.CanUseOperationManual && !viewModel.ProcessModel.ProcessGuid.IsNullOrWhiteSpace();
        this.lblNoManual.Visible = !manualInfo.IsValid;
        this.pnlManualFileName.Visible = manualInfo.IsValid;
        this.lblManual.Text = manualInfo.FileName;
        // Passing the current rate means DrawModelGraph sees no zoom change and keeps the present
        // view centre, except at zoom 1.
        this.DrawModelGraph(this._zoomRate);
        bool selected = viewModel.SelectedModelInfo != null;
        // All frame editing controls are shown or hidden together depending on whether a model
        // item is selected, so the fields below are filled only when one exists.
        this.PnlFrameInnerCtrls.ForEach(c => c.Visible = selected);
        if (selected)
        {
          this.lblFrameInfo.Text = viewModel.SelectedModelInfoSummaryText;
          // Target and calculated times are rounded to one decimal place before being put into the
          // numeric boxes, each bounded by Range.New(0.1, 9999, 0.1).
          this.numFrameDuration.SetValue<double>(viewModel.SelectedModelInfo.GetTargetTime().Round(1), Ralvero.Common.Data.Range.New<double>(0.1, 9999.0, 0.1));
          this.numCalcPauseTime.SetValue<double>(viewModel.SelectedModelInfo.GetCalcTime().Round(1), Ralvero.Common.Data.Range.New<double>(0.1, 9999.0, 0.1));
          // Time reset is offered only for an item marked Edited.
          this.btnTimeReset.Enabled = viewModel.SelectedModelInfo.Edited;
        }
        this.DrawPauseDataGridView();
        this.DrawPauseHistogram();
      });
    }

    /// <summary>
    /// Zoom factor of the model graph: 1 shows the whole model duration, and N shows 1/N of it. The
    /// zoom buttons are enabled only while it stays within 1..128, and Refresh sets it back to 1.
    /// </summary>
    private int _zoomRate = 1;

    private void DrawModelGraph(int newZoomRate)
    {
      // The zoom panel is disabled while the graph is rebuilt and enabled again at the end.
      this.pnlGraphZoom.Enabled = false;
      // Compared before the field is overwritten; only a real change recentres the view on the
      // selected item.
      bool isZoomRateChanged = this._zoomRate != newZoomRate;
      this._zoomRate = newZoomRate;
      McProcessModel model = this._seq.ViewModel.ProcessModel;
      bool isExistModel = model.Items.Any<McProcessModelInfo>();
      this.btnGraphZoomIn.Enabled = isExistModel && this._zoomRate < 128;
      this.btnGraphZoomOut.Enabled = isExistModel && this._zoomRate > 1;
      // By default the view keeps the centre of the currently visible range, so redrawing at the
      // same zoom does not move it.
      double centerPos = (this.modelGraph.XAxis.Minimum + this.modelGraph.XAxis.Maximum) / 2.0;
      // At zoom 1 the view is centred on half the model duration, and the axis limit is capped at
      // that duration.
      if (this._zoomRate <= 1)
      {
        centerPos = model.Duration / 2.0;
        Ralvero.Common.UI.AxisMixIn.SetLimitMax(this.modelGraph.XAxis, model.Duration);
      }
      else if (isZoomRateChanged && this._seq.ViewModel.SelectedModelInfo != null)
        centerPos = this._seq.ViewModel.ProcessModel.TakeWhile<McProcessModelInfo>(x => x != this._seq.ViewModel.SelectedModelInfo).Sum<McProcessModelInfo>(x => x.GetTargetTime()) + this._seq.ViewModel.SelectedModelInfo.GetTargetTime() / 2.0;
      // A positive FixedDuration takes priority over UseWorkingTime when choosing the pause type
      // text.
      string GetPauseTypeStr(McProcessModelInfo info)
      {
        if (info.FixedDuration > 0.0)
          return this.ResStr(39);
        return info.UseWorkingTime ? this.ResStr(40) : this.ResStr(41);
      }
      double axisRange = model.Duration / this._zoomRate;
      this.modelGraph.XAxis.Minimum = centerPos - axisRange / 2.0;
      this.modelGraph.XAxis.Maximum = centerPos + axisRange / 2.0;
      Ralvero.Common.UI.AxisMixIn.AdjustLimit(this.modelGraph.XAxis);
      // All shapes are cleared and rebuilt on every call, three per model item.
      this.modelGraph.Series.Clear();
      // Items are laid end to end: each spans from the previous end to that end plus its target
      // time.
      double prevPos = 0.0;
      foreach (McProcessModelInfo target in model)
      {
        double currPos = prevPos + target.GetTargetTime();
        // The coloured block fills the whole height and carries the item in Tag, which
        // CreatePosStr reads back on hover.
        this.modelGraph.AddShape(prevPos, 0, currPos, 1, this.GetModelGraphColor(target), Steema.TeeChart.Styles.ShapeStyles.Rectangle).Tag = target;
        // Transparent upper text band from 0.5 to 0.8, also tagged so hovering over text still
        // resolves to the item.
        Steema.TeeChart.Styles.Shape ptNo = this.modelGraph.AddShape(prevPos, 0.5, currPos, 0.8, Color.Transparent, Steema.TeeChart.Styles.ShapeStyles.Rectangle);
        ptNo.Tag = target;
        List<string> strList = new List<string>();
        string firstLine;
        // Processing items show their tool number, or an empty line if it is null. Pause items
        // show the program number and the formatted block number, joined by a space and trimmed.
        if (!target.IsPauseData)
          firstLine = target.ToolNo ?? "";
        else
          firstLine = (new string[2]{
            "{0}".FormatStr(target.PrgNo),
            this.ResStr(5).FormatStr(target.BlockNo)
          }).JoinStr(" ").Trim();
        strList.Add(firstLine);
        // Processing items with G codes get a second line such as "G01,G43.4" ("G{0:00.#}" pads to
        // two digits and keeps one optional decimal).
        if (!target.IsPauseData && !target.GCodeListStr.IsNullOrEmpty())
          strList.Add(target.GCodeList.Select<double, string>(x => string.Format("G{0:00.#}", x)).JoinStr(","));
        ptNo.Text = strList.ToArray();
        ptNo.Font.Size = 9;
        ptNo.Pen.Color = Color.Transparent;
        this.ApplyTextSizeMax(ptNo);
        // Lower bold band from 0.1 to 0.5. For pause items it holds the pause factor line; every
        // item gets the time line, with the pause type in brackets for pauses.
        Steema.TeeChart.Styles.Shape infoStr = this.modelGraph.AddShape(prevPos, 0.1, currPos, 0.5, Color.Transparent, Steema.TeeChart.Styles.ShapeStyles.Rectangle);
        infoStr.Tag = target;
        string pauseTypeText = target.IsPauseData ? " [" + GetPauseTypeStr(target) + "]" : "";
        List<string> infoLines = new List<string>();
        if (target.IsPauseData)
          infoLines.Add(this.ResStr(38).FormatStr(PauseFactorForOpeForecast.GetStr(target.PauseFactor)));
        infoLines.Add(this.ResStr(6).FormatStr(target.GetTargetTime()) + pauseTypeText);
        infoStr.Text = infoLines.ToArray();
        infoStr.Font.Size = 10;
        infoStr.Font.Bold = true;
        infoStr.Pen.Color = Color.Transparent;
        this.ApplyTextSizeMax(infoStr);
        // The end of this item becomes the start of the next.
        prevPos = currPos;
      }
      this.modelGraph.Refresh();
      this.pnlGraphZoom.Enabled = true;
    }

    /// <summary>
    /// Builds the hover text for the model graph. It returns an empty string when no series is
    /// under the point or no model item is obtained from the hit series' Tag. Titles and contents
    /// are kept as parallel lists and passed to JoinPosInfo.
    /// </summary>
    private string CreatePosStr(Point pt)
    {
      Steema.TeeChart.Styles.Series series = this.modelGraph.GetHitSeries(pt.X, pt.Y);
      McProcessModelInfo hitModelInfo;
      if (series == null)
      {
        hitModelInfo = null;
      }
      else
      {
        hitModelInfo = Steema.TeeChart.SeriesMixIn.TagOrDefault<McProcessModelInfo>(series);
      }
      McProcessModelInfo mcProcessModelInfo = hitModelInfo;
      if (mcProcessModelInfo == null)
        return "";
      List<string> titleList = new List<string>()
      {
        this.ResStr(28),
        this.ResStr(29),
        this.ResStr(30)
      };
      List<string> contentList = new List<string>() { mcProcessModelInfo.PrgNo };
      contentList.Add("{0}".FormatStr(mcProcessModelInfo.BlockNo));
      contentList.Add(this.ResStr(31).FormatStr(mcProcessModelInfo.GetTargetTime()));
      // Only processing items add a fourth row with their G-code list, in the same format as the
      // graph label.
      if (!mcProcessModelInfo.IsPauseData)
      {
        titleList.Add(this.ResStr(42));
        contentList.Add(mcProcessModelInfo.GCodeList.Select<double, string>(x => string.Format("G{0:00.#}", x)).JoinStr(","));
      }
      return this.modelGraph.JoinPosInfo(titleList, contentList);
    }

    /// <summary>
    /// Places the hover label 20 px right of and below the cursor, then shifts it back by any
    /// overflow. Example: graph width 500, cursor X 400 gives 420; with a label width of 150 the
    /// overflow is 70, so X becomes 350.
    /// </summary>
    private Point CreatePosLabelLocation(Point pt, Size size)
    {
      Point point = pt.GetOffset(20, 20);
      if (point.X + size.Width > this.modelGraph.Width)
      {
        int overflow = point.X + size.Width - this.modelGraph.Width;
        point = new Point(point.X - overflow, point.Y);
      }
      if (point.Y + size.Height > this.modelGraph.Height)
      {
        int overflow = point.Y + size.Height - this.modelGraph.Height;
        point = new Point(point.X, point.Y - overflow);
      }
      return point;
    }

    /// <summary>
    /// Fills the pause grid row by row by index after setting RowCount to the list length, so an
    /// empty list leaves no rows. Pause and worker link times are shown with one decimal place.
    /// </summary>
    private void DrawPauseDataGridView()
    {
      List<IProcessPause> processPauses = this._seq.ViewModel.CurrentProcessPauseList;
      this.pauseDgv.RowCount = processPauses.Count;
      foreach ((IProcessPause processPause, int index) in processPauses.AndIndex<IProcessPause>())
      {
        ((DataGridViewEx) this.pauseDgv)[this.clmStartDate, index].Value = processPause.StartDate.ToYYYYMMDD_HHMMSS(false);
        ((DataGridViewEx) this.pauseDgv)[this.clmPauseTime, index].Value = processPause.PauseTime.ToString("F1");
        ((DataGridViewEx) this.pauseDgv)[this.clmWorkerLinkWorkingTime, index].Value = processPause.WorkerLinkWorkingTime.ToString("F1");
      }
      // Rows are resized after filling so multi-line cells fit.
      this.pauseDgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
    }

    /// <summary>
    /// Rebuilds the pause histogram from the view model's titles and counts. Bars sit at indexes
    /// 0..n-1 with the titles as labels.
    /// </summary>
    private void DrawPauseHistogram()
    {
      this.histogram.Series.Clear();
      (List<string> titleList, List<int> dataList) = this._seq.ViewModel.CreatePauseHistogramData();
      if (titleList.Any<string>())
      {
        Steema.TeeChart.Styles.Bar bar = this.histogram.AddBarSeries<int, int>(titleList.Indexes<string>().ToList<int>(), dataList, titleList, Color.FromArgb(27, 188, 155));
        bar.BarWidthPercent = 100;
        bar.Pen.Transparency = 100;
        // X maximum is the bar count plus 0.5, matching the -0.5 minimum set in the constructor.
        this.histogram.XAxis.Maximum = titleList.Count + 0.5;
        // Rounds the Y maximum up to the next multiple of ten strictly above the largest count: 23
        // gives 30, 30 gives 40 and 0 gives 10.
        this.histogram.YAxis.Maximum = dataList.Max() + (10 - dataList.Max() % 10);
      }
      else
      {
        // With no data, a dummy series and fixed 10.5 / 10 axis maxima keep an empty frame
        // visible.
        this.histogram.AddDummySeries();
        this.histogram.XAxis.Maximum = 10.5;
        this.histogram.YAxis.Maximum = 10.0;
      }
      this.histogram.Refresh();
    }

    private void btnRefresh_Click(object sender, EventArgs e)
    {
      // Zoom is reset before refreshing so the next redraw shows the whole model.
      this._zoomRate = 1;
      this._seq.Refresh();
    }

    /// <summary>
    /// Model selection is handled entirely by the sequence.
    /// </summary>
    private void btnModelSelect_Click(object sender, EventArgs e) => this._seq.SelectModel();

    private void btnUpdateModel_Click(object sender, EventArgs e)
    {
      // The frame duration typed by the user becomes the selected item's FixedDuration; a positive
      // value also switches its pause type text to ResStr(39) in the graph. The item is then
      // passed to the sequence to update the model.
      this._seq.ViewModel.SelectedModelInfo.FixedDuration = this.numFrameDuration.Value.ToDbl();
      this._seq.UpdateMcProcessModel(this._seq.ViewModel.SelectedModelInfo);
    }
  }
}
