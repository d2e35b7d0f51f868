/*
 * Searches finished-process records for one parts number over a date range, optionally limited to
 * selected machines, and charts each process's cycle-time average with its min and max as error
 * bars so processes can be compared. The search settings live in NeckProcessSearchConfig and move
 * to and from the controls through the editor events. The refresh button, or the load itself when
 * the form is not opened from the menu, runs UpdateProcessEnds and then CalculateAndDrawGraph on a
 * background task. UpdateProcessEnds fills ProcessEnds; GetGraphData then fills RefinedProcessEnds
 * and GraphDatas; DrawGraph sets GraphProcessNames; and PageChange fills the grid from
 * RefinedProcessEnds. Clicking a bar filters the grid to that process, and double-clicking a row
 * opens the cut-result view for that record.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Properties;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
	public class NeckProcessSearchForm : MdiChildFormBase
	{
		/// <summary>
		/// Upper limit on how many cycle-time samples GetGraphData keeps per process name; further
		/// records for that process are dropped from both the statistics and the grid.
		/// </summary>
		private const int _calcNumMax = 10;

		private const double _err = 1e-19;

		/// <summary>
		/// Decides two behaviours: when false, the load runs the search at once; when true, the
		/// load first completes the target machines from the database, waits for the button, and
		/// copies the config back to the menu config on close.
		/// </summary>
		private readonly bool FromMenu;

		private System.ComponentModel.IContainer components;

		private EvlaTix.KMLib.Controls.KmSplitContainer splitContainer1;

		private System.Windows.Forms.Panel panel3;

		private System.Windows.Forms.Panel panel4;

		private Ralvero.Common.UI.Editor editor;

		private Ralvero.Common.UI.TChartEx graph;

		private EvlaTix.KMLib.Controls.KmDataGridView dgvCuttingCondition;

		private EvlaTix.KMLib.Controls.PrimaryButton btnRefleshGraph;

		private System.Windows.Forms.Panel pnlMcLabel;

		private Ralvero.Common.UI.PanelEx pnlMcPadding1;

		private EvlaTix.KMLib.Controls.KmCheckBox chkNcSearch;

		private System.Windows.Forms.Panel panel5;

		private Ralvero.Common.UI.LinerPanel linerPanel3;

		private EvlaTix.KMLib.Controls.KmButton btnWorkPartsNoList;

		private Ralvero.Common.UI.Caption caption3;

		private Ralvero.Common.UI.LinerPanel linerPanel2;

		private System.Windows.Forms.DateTimePicker dtpEnd;

		private System.Windows.Forms.DateTimePicker dtpStart;

		private Ralvero.Common.UI.Caption caption4;

		private System.Windows.Forms.Panel pnlMcSelect;

		private System.Windows.Forms.Label labelSelectedMc;

		private EvlaTix.KMLib.Controls.KmButton btnMcSelect;

		private Ralvero.Common.UI.LinerPanel linerPanel1;

		private Ralvero.Common.UI.LinerPanel linerPanel4;

		private Ralvero.Common.UI.LinerPanel linerPanel8;

		private EvlaTix.KMLib.Controls.KmPictureBox picDate;

		private System.Windows.Forms.Label lblWorkPartsNo;

		/// <summary>
		/// Shared by every instance and filled at most once per process run. It holds the parts
		/// numbers from the last year counted from the first time the parts dialog is opened, and
		/// it is never reloaded afterwards.
		/// </summary>
		private static Lazy<List<GalleVio.SqlServerModel.PartsNums>> PartsNumList = new Lazy<List<GalleVio.SqlServerModel.PartsNums>>(() => GetPartsNumList());

		private Dictionary<string, NeckData> GraphDatas { get; set; }

		private List<string> GraphProcessNames { get; set; }

		public NeckProcessSearchConfig NeckProcessSearchConfig { get; }

		private List<ProcessEnd> ProcessEnds { get; set; }

		private List<ProcessEnd> RefinedProcessEnds { get; }

		private Series Series { get; set; }

		/// <summary>
		/// Machine list read lazily from the database and then reused for the machine picker, for
		/// ComplementTargetMc and for resolving a grid row's machine.
		/// </summary>
		private readonly Lazy<List<KMLib.MachineInfo>> _dbMcList = new Lazy<List<KMLib.MachineInfo>>(() => McListFromDb());

		private HashSet<string> _displayInfo = new HashSet<string>();

		/// <summary>
		/// Pen colour for the error whiskers of both chart series: black normally, purple in dark
		/// mode.
		/// </summary>
		private Color ErrorColor
		{
			get
			{
				if (!KMLib.Controls.Gui.DarkMode)
				{
					return Color.Black;
				}
				return Color.FromArgb(154, 89, 181);
			}
		}

		private int RowsInPage
		{
			get
			{
				return Program.Config.Search.MaxDisplayRowNum;
			}
		}

		public override string MenuId
		{
			get
			{
				return GetMenuId();
			}
		}

		/// <summary>
		/// Designer placeholder texts are overwritten here with resource strings. CreatePosStr is
		/// hooked so the chart's position label shows the labels and values under the cursor.
		/// </summary>
		public NeckProcessSearchForm(bool fromMenu)
		{
			this.FromMenu = fromMenu;
			this.InitializeComponent();
			Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
			KMLib.Controls.Gui.Init(this);
			this.NeckProcessSearchConfig = new NeckProcessSearchConfig();
			this.ProcessEnds = new List<ProcessEnd>();
			this.RefinedProcessEnds = new List<ProcessEnd>();
			this.GraphProcessNames = new List<string>();
			this.graph.CreatePosStr = CreatePosStr;
			this.Series = null;
			this.dgvCuttingCondition.DefaultCellStyle.Font = Ralvero.Common.Data.FontMixIn.CreateNameChangedFont(this.dgvCuttingCondition.DefaultCellStyle.Font, ResStr(14));
			this.btnRefleshGraph.Text = ResStr(15);
			base.ConfigTitle = ResStr(16);
			this.chkNcSearch.Text = ResStr(17);
			this.labelSelectedMc.Text = ResStr(18);
			this.btnMcSelect.Text = ResStr(19);
			this.btnWorkPartsNoList.Text = ResStr(20);
			this.caption3.Text = ResStr(21);
			this.caption4.Text = ResStr(23);
			this.Text = ResStr(25);
		}

		public static string GetMenuId()
		{
			return "BottleneckSearch";
		}

		/// <summary>
		/// Sets the visible x range to as many category slots as fit across the chart. For example,
		/// a width of 900 px and a label width of 150 px gives Maximum = 6. It returns without
		/// change when either size is zero or negative, which also prevents a divide by zero.
		/// </summary>
		protected static void AutoResizeXAxis(Ralvero.Common.UI.TChartEx graph, int labelSize)
		{
			if (graph.Size.Width <= 0 || labelSize <= 0)
			{
				return;
			}
			int count = Math.Floor((double)(graph.Size.Width / labelSize)).ToInt();
			graph.XAxis.Maximum = count;
		}

		private void btnMcSelect_Click(object sender, EventArgs e)
		{
			try
			{
				// The picker opens with the current TargetMc preselected. An empty result, such as
				// a cancelled picker, leaves the current selection unchanged.
				List<KMLib.MachineInfo> list = EvlaTix.KMLib.MachineInfoMixIn.SelectItems<KMLib.MachineInfo>(this._dbMcList.Value, this, this.NeckProcessSearchConfig.TargetMc, false, int.MaxValue, true, null, false);
				if (list.Count > 0)
				{
					this.NeckProcessSearchConfig.TargetMc = list;
					this.editor.Update();
				}
			}
			catch (Exception exception)
			{
				Program.SetErr(exception);
			}
			finally
			{
				// Runs even after an error so the label's machine count always matches TargetMc.
				this.SetMcNamesText();
			}
		}

		private void btnRefleshGraph_Click(object sender, EventArgs e)
		{
			// The search runs off the UI thread. Controls are disabled through a posted UI call
			// first and re-enabled in finally, so a failed query still unlocks the form.
			Ralvero.Common.Data.Skin.Async(delegate ()
			{
				FormInvoke(delegate ()
				{
					base.SetChildControlsEnabled(false);
					return;
				});
				try
				{
					this.UpdateProcessEnds();
					this.CalculateAndDrawGraph();
				}
				finally
				{
					FormInvoke(delegate ()
					{
						base.SetChildControlsEnabled(true);
						return;
					});
				}
				return;
			});
		}

		private static List<GalleVio.SqlServerModel.PartsNums> GetPartsNumList()
		{
			List<GalleVio.SqlServerModel.PartsNums> list = new List<GalleVio.SqlServerModel.PartsNums>();
			Ralvero.Common.Data.Skin.Progress(ResStr(13), delegate ()
			{
				// Only parts numbers from one year back from now are offered, and the query runs
				// under a progress display.
				list = Program.Service.GetPartsNumList2(DateTime.Now.AddYears(-1));
				return;
			});
			return list;
		}

		private void btnWorkPartsNoList_Click(object sender, EventArgs e)
		{
			Ralvero.Common.Data.Skin.Log("btnWorkPartsNoList_Click", delegate (Ralvero.Common.Data.SkinLogArgs c)
			{
				EvlaTix.KMLib.Forms.PartsNumAddForm partsNumAddForm = new EvlaTix.KMLib.Forms.PartsNumAddForm();
				// Only a single parts number can be picked. The current target, if any, is
				// preselected, and the first returned number becomes the new target.
				partsNumAddForm.SelectedCount = 1;
				partsNumAddForm.BeginDate = this.NeckProcessSearchConfig.BeginDate;
				partsNumAddForm.EndDate = this.NeckProcessSearchConfig.EndDate;
				List<string> list = null;
				if (!this.NeckProcessSearchConfig.TargetPartsNo.IsNullOrEmpty())
				{
					list = new List<string>()
					{
					this.NeckProcessSearchConfig.TargetPartsNo
					};
				}
				c.AddLog("no");
				partsNumAddForm.Init((PartsNumList != null ? PartsNumList.Value : null), list);
				c.AddLog("init");
				if (!partsNumAddForm.ShowDialogAndDispose().IsCancel())
				{
					this.NeckProcessSearchConfig.TargetPartsNo = partsNumAddForm.GetSearchPartsNums().First<string>();
					this.editor.Update(false);
				}
			});
		}

		/// <summary>
		/// Returns the widest label's preferred pixel width plus offset, measured with the x-axis
		/// label font. For example, labels 80 and 120 px wide with the default offset give 170. An
		/// empty list gives 0.
		/// </summary>
		protected int CalcXLabelWidth(Ralvero.Common.UI.TChartEx graph, List<string> labels, int offset = 50)
		{
			System.Windows.Forms.Label label = new System.Windows.Forms.Label
			{
				Font = new Font(graph.XAxis.Labels.Font.Name, graph.XAxis.Labels.Font.Size),
				Text = ""
			};
			Size size = new Size(0, 0);
			foreach (string text in labels)
			{
				label.Text = text;
				Size preferredSize = new Size(label.PreferredWidth, label.PreferredHeight);
				if (size.Width < preferredSize.Width + offset)
				{
					size = new Size(label.PreferredWidth + offset, label.PreferredHeight);
				}
			}
			return size.Width;
		}

		private void chkNcSearch_CheckedChanged(object sender, EventArgs e)
		{
			this.NeckProcessSearchConfig.McSearchEnabled = this.chkNcSearch.Checked;
			this.editor.Update();
		}

		/// <summary>
		/// Turns a lower error into the value passed to the Error series. A zero error is first
		/// replaced by _err. For y &gt; 0 the error is returned as is: average 12 and min 9 give
		/// -3. Otherwise the result is y - |err|, so average 0 and err 0 give -1e-19.
		/// </summary>
		private double CorrectErrorValue(double y, double err)
		{
			if (err == 0.0)
			{
				err = _err;
			}
			if (y > 0.0)
			{
				return err;
			}
			return Math.Abs(err) * -1.0 + y;
		}

		/// <summary>
		/// Returns null if any input list is null. Points are added only when xs is non-empty, and
		/// labels are written by index, so labels must not be longer than the point count.
		/// DrawGraph passes lists of equal length.
		/// </summary>
		private ErrorBar CreateErrorBarSeries<Tx, Ty>(IList<Tx> xs, IList<Ty> ys, IList<string> labels, Color color)
		{
			if (xs == null)
			{
				return null;
			}
			if (ys == null)
			{
				return null;
			}
			if (labels == null)
			{
				return null;
			}
			ErrorBar errorBar = new ErrorBar();
			// The x values are treated as dates only when Tx is DateTime; DrawGraph passes
			// doubles, so they are plain category positions.
			errorBar.XValues.DateTime = typeof(Tx) == typeof(DateTime);
			if (xs.Count >= 1)
			{
				errorBar.Add(xs.ToArray<Tx>(), ys.ToArray<Ty>());
			}
			errorBar.ErrorPen.Color = this.ErrorColor;
			errorBar.ErrorPen.Width = 2;
			errorBar.Color = color;
			errorBar.Pen.Color = Color.Black;
			errorBar.Marks.Visible = false;
			errorBar.SideMargins = true;
			errorBar.BarWidthPercent = 105;
			for (int i = 0; i < labels.Count; i++)
			{
				errorBar.Labels[i] = labels[i];
			}
			return errorBar;
		}

		private Error CreateErrorSeries(IList<double> xs, IList<double> ys, IList<double> mins, Color color)
		{
			if (xs == null)
			{
				return null;
			}
			if (ys == null)
			{
				return null;
			}
			Error error = new Error();
			error.XValues.DateTime = false;
			for (int i = 0; i < xs.Count; i++)
			{
				// An index is plotted only when it exists in ys and in mins as well, so shorter
				// lists silently drop trailing points.
				if (i < ys.Count && i < mins.Count)
				{
					error.Add(xs[i], ys[i], CorrectErrorValue(ys[i], mins[i]));
				}
			}
			error.Color = color;
			error.ErrorPen.Width = 2;
			error.Marks.Visible = false;
			error.SideMargins = true;
			error.BarWidthPercent = 105;
			return error;
		}

		private string CreatePosStr(Point pt)
		{
			List<string> labels;
			List<string> values;
			this.graph.CreatePosInfo(pt, out labels, out values);
			return this.graph.JoinPosInfo(labels, values);
		}

		/// <summary>
		/// The machine filter follows the checkbox, not McSearchEnabled. Results are requested
		/// newest first by StartDate, and the date range comes from the config.
		/// </summary>
		private ProcessEndSearchCondition CreateSearchCondition()
		{
			ProcessEndSearchCondition processEndSearchCondition = new ProcessEndSearchCondition();
			NeckProcessSearchConfig neckProcessSearchConfig = this.NeckProcessSearchConfig;
			if (this.chkNcSearch.Checked)
			{
				processEndSearchCondition.McIdFilterEnabled = true;
				processEndSearchCondition.SelectedMcIdList = (from x in neckProcessSearchConfig.TargetMc
															  select x.McId).ToList<string>();
			}
			else
			{
				processEndSearchCondition.McIdFilterEnabled = false;
			}
			processEndSearchCondition.FromDate = neckProcessSearchConfig.BeginDate;
			processEndSearchCondition.ToDate = neckProcessSearchConfig.EndDate;
			processEndSearchCondition.SortColumn = "StartDate";
			processEndSearchCondition.Acending = false;
			return processEndSearchCondition;
		}

		private void ctrl_Change(object sender, EventArgs e)
		{
			this.editor.Update();
		}

		/// <summary>
		/// GraphDatas must be rebuilt from ProcessEnds before drawing. When no process has a cycle
		/// time, a message is shown and neither the chart nor the grid is touched. Otherwise the
		/// grid is refilled with every kept record.
		/// </summary>
		private void CalculateAndDrawGraph()
		{
			this.GetGraphData(this.ProcessEnds);
			if (this.GraphDatas.Count <= 0)
			{
				MsgBox.Show(ResStr(1));
				return;
			}
			this.FormInvoke(new Action(this.DrawGraph));
			this.PageChange(null);
		}

		private void dgvCuttingCondition_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
		{
			// Columns are made NotSortable in GetDataGridViewColumn, so a row index still equals
			// the index into the bound List<ProcessEnd>.
			if (e.RowIndex >= 0 && this.dgvCuttingCondition.Rows.Count > e.RowIndex)
			{
				this.DisplayProcessResult(((IList)this.dgvCuttingCondition.DataSource)[e.RowIndex]);
			}
		}

		private void DisplayProcessResult(object targetValue)
		{
			ProcessEnd processEnd = targetValue as ProcessEnd;
			if (processEnd == null)
			{
				return;
			}
			DateTime startDate = processEnd.StartDate;
			string mcId = processEnd.McId;
			// A record whose machine is not in _dbMcList (possible with the machine filter off) opens nothing.
			KMLib.MachineInfo machineInfo = this._dbMcList.Value.FirstOrDefault((KMLib.MachineInfo x) => x.McId == mcId);
			if (machineInfo == null)
			{
				return;
			}
			LoadResult loadResult = new LoadResult();
			// The global load-result settings are copied first and then pointed at the record's
			// machine, so the cut-result view opens for that machine at the record's start date.
			loadResult.Config.CopyFrom(Program.Config.LoadResultConfig);
			loadResult.Config.TargetMc.CopyFrom(machineInfo);
			CutResultForms.CutResultMixin.Show(new CutResult(loadResult), startDate, -1, mcId);
		}

		private void DrawGraph()
		{
			// Process names are sorted, so a name's position in GraphProcessNames is both its x
			// position and the valueIndex that graph_ClickSeries uses to look it up.
			List<string> processNames = (from x in this.GraphDatas
										 select x.Key).ToList<string>();
			processNames.Sort();
			this.GraphProcessNames = processNames;
			// The x positions are built from the range 0 to Count - 1. Nothing is drawn, and the
			// old series stay, when it yields no positions.
			List<double> xs = Ralvero.Common.Data.List.FromRange<double>(0.0, this.GraphProcessNames.Count - 1);
			if (xs.Count <= 0)
			{
				return;
			}
			this.graph.Series.Clear(true);
			Ralvero.Common.Data.Skin.Log(ResStr(2), delegate ()
			{
				Ralvero.Common.Data.Skin.Progress(ResStr(3), delegate ()
				{
					List<double> averages = (from x in this.GraphProcessNames
										 select this.GraphDatas[x].Average).ToList<double>();
					// The upper whisker is Max - Average, never negative. The lower one is Min -
					// Average, never positive, and is routed through CorrectErrorValue. For
					// samples 10, 12 and 14 this gives +2 and -2 around an average of 12.
					List<double> upperErrors = (from x in this.GraphProcessNames
										  select this.GraphDatas[x].Max - this.GraphDatas[x].Average).ToList<double>();
					List<double> lowerErrors = (from x in this.GraphProcessNames
										  select this.GraphDatas[x].Min - this.GraphDatas[x].Average).ToList<double>();
					Color blend = Ralvero.Common.Data.UiMixIns.Blend(this.graph.GetStandardBarColor(0), Color.Black, 0.2);
					ErrorBar errorBar = this.CreateErrorBarSeries<double, double>(xs, averages, this.GraphProcessNames, blend);
					this.graph.Series.Add(errorBar);
					errorBar.ErrorValues.Value = upperErrors.ToArray();
					errorBar.ErrorStyle = ErrorStyles.Top;
					errorBar.ErrorWidth = 24;
					// Bar width scales with the chart, so a 900 px wide chart gets 45 px bars.
					errorBar.CustomBarWidth = this.graph.Width / 20;
					this.Series = errorBar;
					errorBar.Title = ResStr(4);
					Error error = this.CreateErrorSeries(xs, averages, lowerErrors, this.ErrorColor);
					this.graph.Series.Add(error);
					error.ErrorWidth = 24;
					error.ErrorStyle = ErrorStyles.Bottom;
					error.CustomBarWidth = this.graph.Width / 20;
					if (this.graph.Series.Count <= 0)
					{
						this.graph.AddDummySeries();
					}
					this.graph.XAxis.Minimum = -1.0;
					this.graph.XAxis.Increment = 1.0;
					// A default span of ten slots from -1 is set first. AutoResizeXAxis then
					// replaces the maximum when both the chart width and the label width are
					// positive.
					this.graph.XAxis.Maximum = this.graph.XAxis.Minimum + 10.0;
					int labelSize = this.CalcXLabelWidth(this.graph, this.GraphProcessNames, 50);
					NeckProcessSearchForm.AutoResizeXAxis(this.graph, labelSize);
					Ralvero.Common.UI.AxisMixIn.SetLimitMin(this.graph.XAxis, this.graph.XAxis.Minimum);
					// The scroll limit reaches at least the last process. For example, 15
					// processes with 6 visible slots still allow panning out to 15.
					Ralvero.Common.UI.AxisMixIn.SetLimitMax(this.graph.XAxis, Math.Max(xs.Count, this.graph.XAxis.Maximum));
					Ralvero.Common.UI.AxisMixIn.AdjustLimit(this.graph.XAxis);
					// The y maximum is the largest Max over all processes, so the tallest upper
					// whisker stays inside the axis.
					this.graph.YAxis.Maximum = this.GraphDatas.Select((KeyValuePair<string, NeckData> x) => x.Value.Max).ToList<double>().Max();
					Ralvero.Common.UI.AxisMixIn.SetLimitMax(this.graph.YAxis, this.graph.YAxis.Maximum);
					this.graph.Refresh();
				});
			});
		}

		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			NeckProcessSearchConfig neckProcessSearchConfig = this.NeckProcessSearchConfig;
			this.chkNcSearch.Checked = neckProcessSearchConfig.McSearchEnabled;
			// The machine label and the machine button are shown only while the machine filter
			// checkbox is ticked.
			this.labelSelectedMc.Visible = this.chkNcSearch.Checked;
			this.pnlMcSelect.Visible = this.chkNcSearch.Checked;
			this.SetMcNamesText();
			this.dtpStart.Value = neckProcessSearchConfig.BeginDate;
			this.dtpEnd.Value = neckProcessSearchConfig.EndDate;
			this.lblWorkPartsNo.Text = neckProcessSearchConfig.TargetPartsNo;
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			// The time of day is dropped, so both ends of the range are stored as midnight of the
			// chosen dates.
			this.NeckProcessSearchConfig.BeginDate = this.dtpStart.Value.Date;
			this.NeckProcessSearchConfig.EndDate = this.dtpEnd.Value.Date;
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			this.NeckProcessSearchConfig.Validated();
		}

		/// <summary>
		/// The action is posted to the UI thread when needed, through BeginInvokeIfRequired.
		/// </summary>
		private void FormInvoke(Action act)
		{
			Ralvero.Common.UI.ControlMixIn.BeginInvokeIfRequired(this, delegate ()
			{
				act.Invoke();
				return;
			});
		}

		private void GetDataGridViewColumn(GridDisplayInfo info)
		{
			DataGridViewColumn dataGridViewColumn = info.ToColumn(this.dgvCuttingCondition);
			dataGridViewColumn.SortMode = DataGridViewColumnSortMode.NotSortable;
			// A column is shown only if its DisplayProperty is listed in the ProcessEnd column
			// visibility config loaded in LoadDraw.
			dataGridViewColumn.Visible = this._displayInfo.Contains(info.DisplayProperty);
			this.dgvCuttingCondition.Columns.Add(dataGridViewColumn);
		}

		/// <summary>
		/// Walks the sorted ProcessEnds, which are ordered by name and newest first. It keeps the
		/// first _calcNumMax records with a cycle time for each process name. For example, 12 timed
		/// records for one process keep the 10 newest. Records with a null CycleTime are skipped
		/// entirely and never reach the grid.
		/// </summary>
		private void GetGraphData(List<ProcessEnd> selectedEnds)
		{
			Dictionary<string, List<double>> cycleTimes = new Dictionary<string, List<double>>();
			this.RefinedProcessEnds.Clear();
			foreach (ProcessEnd processEnd in selectedEnds)
			{
				if (processEnd.CycleTime != null)
				{
					if (cycleTimes.ContainsKey(processEnd.ProcessName))
					{
						if (cycleTimes[processEnd.ProcessName].Count < _calcNumMax)
						{
							cycleTimes[processEnd.ProcessName].Add(processEnd.CycleTime.Value);
							this.RefinedProcessEnds.Add(processEnd);
						}
					}
					else
					{
						cycleTimes[processEnd.ProcessName] = new List<double>();
						cycleTimes[processEnd.ProcessName].Add(processEnd.CycleTime.Value);
						this.RefinedProcessEnds.Add(processEnd);
					}
				}
			}
			this.GraphDatas = NeckProcessSearchForm.GetNeckDatas(cycleTimes);
		}

		/// <summary>
		/// Builds min, max and average for each process and skips empty lists. For example, samples
		/// 10, 14 and 12 give a sum of 36, a max of 14, a min of 10 and an average of 12. Min and
		/// max start at the opposite extremes so the first sample replaces both.
		/// </summary>
		private static Dictionary<string, NeckData> GetNeckDatas(Dictionary<string, List<double>> datas)
		{
			Dictionary<string, NeckData> neckDatas = new Dictionary<string, NeckData>();
			foreach (KeyValuePair<string, List<double>> keyValuePair in datas)
			{
				if (!keyValuePair.Value.IsNullOrEmpty())
				{
					NeckData neckData = new NeckData();
					double sum = 0.0;
					double max = double.MinValue;
					double min = double.MaxValue;
					foreach (double cycleTime in keyValuePair.Value)
					{
						sum += cycleTime;
						if (cycleTime > max)
						{
							max = cycleTime;
						}
						if (cycleTime < min)
						{
							min = cycleTime;
						}
					}
					neckData.Max = max;
					neckData.Min = min;
					neckData.Average = sum / keyValuePair.Value.Count.ToDbl();
					neckDatas[keyValuePair.Key] = neckData;
				}
			}
			return neckDatas;
		}

		private void graph_ClickSeries(object sender, Series s, int valueIndex, MouseEventArgs e)
		{
			if (e.Button != MouseButtons.Left)
			{
				return;
			}
			// Only a left click filters the grid, because the right button is set aside for
			// panning in GraphInit.
			this.PageChange(this.GraphProcessNames[valueIndex]);
		}

		/// <summary>
		/// Sets up the axes, fonts, margins and panning before any data arrives. An empty ErrorBar
		/// is added so the chart has a series to render.
		/// </summary>
		private void GraphInit()
		{
			ErrorBar series = new ErrorBar();
			this.graph.Series.Add(series);
			if (this.graph.Series.Count == 0)
			{
				this.graph.AddDummySeries();
			}
			this.graph.XAxis.Title.Visible = true;
			this.graph.XAxis.Title.Text = ResStr(5);
			this.graph.XAxis.Visible = true;
			this.graph.XAxis.Labels.Visible = true;
			this.graph.XAxis.Title.Font.Size = 12;
			this.graph.XAxis.Labels.Font.Size = 12;
			this.graph.XAxis.Labels.CustomSize = 14;
			this.graph.XAxis.Labels.Style = AxisLabelStyle.Text;
			this.graph.XAxis.Labels.Separation = 0;
			this.graph.YAxis.Title.Text = ResStr(6);
			this.graph.YAxis.Title.Visible = true;
			this.graph.YAxis.Title.Font.Size = 12;
			this.graph.YAxis.Labels.Font.Size = 12;
			this.graph.YAxis.Minimum = 0.0;
			this.graph.YAxis.Maximum = 100.0;
			this.graph.YAxis.MaximumOffset = 28;
			this.graph.YAxis.Automatic = true;
			KMLib.Controls.TChartExMixIn.SetParam(this.graph.Zoom);
			this.graph.Panel.MarginBottom = 0.0;
			this.graph.Panel.MarginLeft = 10.0;
			this.graph.Panel.MarginRight = 10.0;
			Ralvero.Common.UI.AxisMixIn.SetLimitMin(this.graph.YAxis, 0.0);
			Ralvero.Common.UI.AxisMixIn.SetLimitMin(this.graph.Y2Axis, 0.0);
			this.graph.Panning.Allow = ScrollModes.Both;
			this.graph.Panning.MouseButton = MouseButtons.Right;
			this.graph.Legend.Visible = false;
			this.graph.Refresh();
		}

		private void InitializeDataGridView()
		{
			this.dgvCuttingCondition.AutoGenerateColumns = false;
			this.dgvCuttingCondition.Columns.Clear();
			// Column definitions come from ProcessEndColumns, using the account's length unit when
			// a service is available. Columns are rebuilt on every page change.
			List<GridDisplayInfo> displayColumns = GridDisplayInfo.GetDisplayColumns(typeof(ProcessEndColumns), ((Program.Service != null) ? Program.Service.AccountLengthUnit : null));
			foreach (GridDisplayInfo info in displayColumns)
			{
				this.GetDataGridViewColumn(info);
			}
		}

		private void labelSelectedMc_DoubleClick(object sender, EventArgs e)
		{
			MsgBox.Show(this.NeckProcessSearchConfig.TargetMc.Select((KMLib.MachineInfo x) => x.McStr(",")).JoinStr("\n"), ResStr(9));
		}

		private void LoadDraw()
		{
			try
			{
				// Must be read before PageChange builds the grid columns, because
				// GetDataGridViewColumn looks each column up in this set.
				this._displayInfo = Program.Config.ColumnVisibilityConfig.DisplayInfo?[MessageType.ProcessEnd];
				this.FormInvoke(delegate ()
				{
					base.Enabled = false;
					return;
				});
				// Only a form not opened from the menu searches at once. A form opened from the
				// menu waits for the graph button.
				if (!this.FromMenu)
				{
					this.UpdateProcessEnds();
					this.FormInvoke(new Action(this.CalculateAndDrawGraph));
				}
			}
			catch (Exception exception)
			{
				Program.SetErr(exception);
			}
			finally
			{
				this.FormInvoke(delegate ()
				{
					editor.Update(false);
					base.Enabled = true;
					this.Refresh();
					return;
				});
			}
		}

		private static List<KMLib.MachineInfo> McListFromDb()
		{
			// Only entries whose MajorType is a machine are kept.
			return (from x in Program.DbManager.GetMcList(false, true, false, false, true)
					where x.MajorType.IsMc()
					select x).ToList<KMLib.MachineInfo>();
		}

		private void NeckProcessSearchForm_FormClosed(object sender, FormClosedEventArgs e)
		{
			if (this.FromMenu)
			{
				Program.MenuNeckProcessConfig.CopyFrom(this.NeckProcessSearchConfig);
			}
		}

		private void NeckProcessSearchForm_Load(object sender, EventArgs e)
		{
			// The form waits 100 ms on the UI thread before starting the background load sequence:
			// complete the machines, initialise the graph, push the config to the controls, then
			// LoadDraw.
			Thread.Sleep(100);
			Ralvero.Common.Data.Skin.Async(delegate ()
			{
				Ralvero.Common.Data.Skin.Log("NeckProcessSearchForm_Load", delegate (SkinLogArgs c)
				{
					if (this.FromMenu)
					{
						this.NeckProcessSearchConfig.ComplementTargetMc(this._dbMcList.Value);
						c.AddLog("ComplementTargetMc");
					}
					this.FormInvoke(new Action(this.GraphInit));
					c.AddLog("GraphInit");
					this.FormInvoke(delegate ()
					{
						this.editor.Update(false);
						return;
					});
					c.AddLog("Update");
					this.LoadDraw();
					c.AddLog("LoadDraw");
				});
			});
		}

		/// <summary>
		/// Runs in the background under a progress display. A null name shows every kept record;
		/// otherwise only exact name matches are shown. The grid is then rebuilt synchronously on
		/// the UI thread. Errors are logged and shown in a message box rather than thrown.
		/// </summary>
		private void PageChange(string searchProcessName = null)
		{
			Ralvero.Common.Data.Skin.Async(delegate ()
			{
				Ralvero.Common.Data.Skin.Progress(ResStr(7), delegate ()
				{
					try
					{
						List<ProcessEnd> result = new List<ProcessEnd>();
						result.AddRange(this.RefinedProcessEnds);
						if (searchProcessName != null)
						{
							result = this.RefinedProcessEnds.Where((ProcessEnd x) => x.ProcessName.Equals(searchProcessName)).ToList<ProcessEnd>();
						}
						base.Invoke(new Action(delegate ()
						{
							this.InitializeDataGridView();
							this.dgvCuttingCondition.DataSource = result;
							this.dgvCuttingCondition.Refresh();
							this.dgvCuttingCondition.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
							return;
						}));
					}
					catch (Exception ex)
					{
						Program.SetErr(ex);
						Program.ShowErrMsgBox(ex, MsgBoxButtons.OK);
					}
					return;
				});
				return;
			});
		}

		/// <summary>
		/// Localised strings are looked up by this form's name and a number.
		/// </summary>
		private static string ResStr(int no)
		{
			return Program.ResStr.Get("NeckProcessSearchForm", no);
		}

		private List<ProcessEnd> SearchTargetWorkPartsNos()
		{
			ProcessEndSearchCondition processEndSearchCondition = this.CreateSearchCondition();
			processEndSearchCondition.WorkPartsNoFilterEnabled = true;
			processEndSearchCondition.SelectedWorkPartsNoList = new List<string>();
			processEndSearchCondition.SelectedWorkPartsNoList.Add(this.NeckProcessSearchConfig.TargetPartsNo);
			// Only page 0, at most MaxDisplayRowNum rows of the newest records, is fetched. Older
			// matches never reach the chart or the grid.
			return Program.Service.SearchDwhProcessEnd(processEndSearchCondition, this.RowsInPage, 0).ResultList;
		}

		private void SetMcNamesText()
		{
			// Shows the count of selected machines, or 0 when TargetMc is null.
			this.labelSelectedMc.Text = string.Format(ResStr(10), this.NeckProcessSearchConfig.TargetMc?.Count ?? 0);
		}

		private void Symbol_OnSymbolDraw(object sender, SymbolDrawEventArgs e)
		{
			this.graph.Chart.Graphics3D.Rectangle(e.Rect);
		}

		private void UpdateProcessEnds()
		{
			List<ProcessEnd> selectedEnds = new List<ProcessEnd>();
			Ralvero.Common.Data.Skin.Progress(ResStr(7), delegate ()
			{
				selectedEnds = this.SearchTargetWorkPartsNos();
				return;
			});
			// Null process names become empty strings, so they group together under one key in
			// GetGraphData.
			foreach (ProcessEnd pe in selectedEnds)
			{
				if (pe.ProcessName == null)
				{
					pe.ProcessName = "";
				}
			}
			this.ProcessEnds = selectedEnds;
			// Sorts ascending by process name, then newest StartDate first. GetGraphData relies on
			// this order to keep the newest samples of each process.
			this.ProcessEnds.Sort(delegate (ProcessEnd x, ProcessEnd y)
			{
				int order = 0;
				if (y.ProcessName != null && x.ProcessName != null)
				{
					order = -y.ProcessName.CompareTo(x.ProcessName);
				}
				if (order == 0)
				{
					order = y.StartDate.CompareTo(x.StartDate);
				}
				return order;
			});
		}

		protected override void Dispose(bool disposing)
		{
			if (disposing && this.components != null)
			{
				this.components.Dispose();
			}
			base.Dispose(disposing);
		}

		/// <summary>
		/// Designer layout: the chart sits in the top pane of the split container and the grid in
		/// the bottom pane. The config panel stacks the machine checkbox, the machine label and
		/// button, the two date pickers and the parts number selector. It also wires the editor's
		/// ConfigToCtl, CtlToConfig and Validate events, both date pickers' ValueChanged events to
		/// ctrl_Change, and the chart's ClickSeries event.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(NeckProcessSearchForm));
			this.splitContainer1 = new EvlaTix.KMLib.Controls.KmSplitContainer();
			this.panel3 = new System.Windows.Forms.Panel();
			this.graph = new Ralvero.Common.UI.TChartEx();
			this.panel4 = new System.Windows.Forms.Panel();
			this.dgvCuttingCondition = new EvlaTix.KMLib.Controls.KmDataGridView();
			this.panel5 = new System.Windows.Forms.Panel();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.btnWorkPartsNoList = new EvlaTix.KMLib.Controls.KmButton();
			this.lblWorkPartsNo = new System.Windows.Forms.Label();
			this.caption3 = new Ralvero.Common.UI.Caption();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.dtpEnd = new System.Windows.Forms.DateTimePicker();
			this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
			this.picDate = new EvlaTix.KMLib.Controls.KmPictureBox();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.dtpStart = new System.Windows.Forms.DateTimePicker();
			this.caption4 = new Ralvero.Common.UI.Caption();
			this.pnlMcSelect = new System.Windows.Forms.Panel();
			this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
			this.labelSelectedMc = new System.Windows.Forms.Label();
			this.pnlMcLabel = new System.Windows.Forms.Panel();
			this.pnlMcPadding1 = new Ralvero.Common.UI.PanelEx();
			this.chkNcSearch = new EvlaTix.KMLib.Controls.KmCheckBox();
			this.btnRefleshGraph = new EvlaTix.KMLib.Controls.PrimaryButton();
			this.editor = new Ralvero.Common.UI.Editor(this.components);
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.pnlConfig.SuspendLayout();
			this.pnlMain.SuspendLayout();
			this.pnlConfigTool.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
			this.splitContainer1.Panel1.SuspendLayout();
			this.splitContainer1.Panel2.SuspendLayout();
			this.splitContainer1.SuspendLayout();
			this.panel3.SuspendLayout();
			this.panel4.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.dgvCuttingCondition)).BeginInit();
			this.panel5.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel8.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.picDate)).BeginInit();
			this.linerPanel2.SuspendLayout();
			this.pnlMcSelect.SuspendLayout();
			this.pnlMcLabel.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// pnlConfig
			// 
			this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
			this.pnlConfig.Controls.Add(this.panel5);
			this.pnlConfig.Controls.Add(this.pnlMcSelect);
			this.pnlConfig.Controls.Add(this.labelSelectedMc);
			this.pnlConfig.Controls.Add(this.pnlMcLabel);
			this.pnlConfig.Size = new System.Drawing.Size(350, 591);
			// 
			// pnlMain
			// 
			this.pnlMain.Controls.Add(this.splitContainer1);
			this.pnlMain.Location = new System.Drawing.Point(360, 0);
			this.pnlMain.Size = new System.Drawing.Size(904, 681);
			// 
			// pnlConfigTool
			// 
			this.pnlConfigTool.Controls.Add(this.linerPanel1);
			this.pnlConfigTool.Size = new System.Drawing.Size(350, 60);
			// 
			// pnlBottom
			// 
			this.pnlBottom.Location = new System.Drawing.Point(0, 681);
			this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
			// 
			// splitContainer1
			// 
			this.splitContainer1.BackColor = System.Drawing.SystemColors.Control;
			this.splitContainer1.CanExpand = true;
			this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.splitContainer1.Location = new System.Drawing.Point(0, 0);
			this.splitContainer1.MouseOverSplitterColor = System.Drawing.Color.Empty;
			this.splitContainer1.Name = "splitContainer1";
			this.splitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal;
			this.splitContainer1.Panel1.Controls.Add(this.panel3);
			this.splitContainer1.Panel1MinSize = 0;
			this.splitContainer1.Panel2.Controls.Add(this.panel4);
			this.splitContainer1.Panel2MinSize = 0;
			this.splitContainer1.Size = new System.Drawing.Size(904, 681);
			this.splitContainer1.SplitterDistance = 343;
			this.splitContainer1.SplitterWidth = 10;
			this.splitContainer1.TabIndex = 1;
			this.splitContainer1.TabStop = false;
			// 
			// panel3
			// 
			this.panel3.Controls.Add(this.graph);
			this.panel3.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel3.Location = new System.Drawing.Point(0, 0);
			this.panel3.Name = "panel3";
			this.panel3.Padding = new System.Windows.Forms.Padding(2);
			this.panel3.Size = new System.Drawing.Size(904, 343);
			this.panel3.TabIndex = 0;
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
			this.graph.Axes.Bottom.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Bottom.Title.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Depth.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Depth.Title.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.DepthTop.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.DepthTop.Title.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Left.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Left.Title.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Right.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Right.Title.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Top.Labels.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Axes.Top.Title.Font.Name = "||ＭＳ Ｐゴシック||";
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
			this.graph.Footer.Font.Name = "||ＭＳ Ｐゴシック||";
			this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
			this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
			this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
			this.graph.Header.Bevel.StringColorTwo = "FF808080";
			this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
			this.graph.Header.Font.Name = "||ＭＳ Ｐゴシック||";
			this.graph.Header.Lines = new string[0];
			this.graph.Header.Visible = false;
			this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
			this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
			this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
			this.graph.Legend.Bevel.StringColorTwo = "FF808080";
			this.graph.Legend.Font.Name = "||ＭＳ Ｐゴシック||";
			this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
			this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
			this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
			this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
			this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
			this.graph.Legend.Title.Font.Name = "||ＭＳ Ｐゴシック||";
			this.graph.Legend.Visible = false;
			this.graph.Location = new System.Drawing.Point(2, 2);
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
			this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
			this.graph.ShowPosLabel = true;
			this.graph.Size = new System.Drawing.Size(900, 339);
			this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
			this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
			this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
			this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
			this.graph.SubFooter.Font.Name = "||ＭＳ Ｐゴシック||";
			this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(255, 255, 255);
			this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(128, 128, 128);
			this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
			this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
			this.graph.SubHeader.Font.Name = "||ＭＳ Ｐゴシック||";
			this.graph.TabIndex = 0;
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
			this.graph.Zoom.Allow = false;
			this.graph.Zoom.AnimatedSteps = 16;
			this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
			this.graph.Zoom.Brush.Visible = false;
			this.graph.Zoom.History = true;
			this.graph.Zoom.MinPixels = 4;
			this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
			this.graph.ClickSeries += new Steema.TeeChart.TChart.SeriesEventHandler(this.graph_ClickSeries);
			// 
			// panel4
			// 
			this.panel4.Controls.Add(this.dgvCuttingCondition);
			this.panel4.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel4.Location = new System.Drawing.Point(0, 0);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(904, 328);
			this.panel4.TabIndex = 0;
			// 
			// dgvCuttingCondition
			// 
			this.dgvCuttingCondition.AllowUserToAddRows = false;
			this.dgvCuttingCondition.AllowUserToDeleteRows = false;
			this.dgvCuttingCondition.AllowUserToResizeRows = false;
			dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(255, 224, 192);
			this.dgvCuttingCondition.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
			this.dgvCuttingCondition.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
			this.dgvCuttingCondition.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.dgvCuttingCondition.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
			this.dgvCuttingCondition.ColumnHeadersHeight = 30;
			this.dgvCuttingCondition.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
			dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
			dataGridViewCellStyle2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
			dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
			this.dgvCuttingCondition.DefaultCellStyle = dataGridViewCellStyle2;
			this.dgvCuttingCondition.Dock = System.Windows.Forms.DockStyle.Fill;
			this.dgvCuttingCondition.DoubleBuffered = true;
			this.dgvCuttingCondition.HideSelection = false;
			this.dgvCuttingCondition.Location = new System.Drawing.Point(0, 0);
			this.dgvCuttingCondition.Margin = new System.Windows.Forms.Padding(4);
			this.dgvCuttingCondition.MultiSelect = false;
			this.dgvCuttingCondition.Name = "dgvCuttingCondition";
			this.dgvCuttingCondition.ReadOnlyCellSkip = false;
			this.dgvCuttingCondition.RowHeadersVisible = false;
			this.dgvCuttingCondition.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
			this.dgvCuttingCondition.RowTemplate.Height = 30;
			this.dgvCuttingCondition.RowTemplate.ReadOnly = true;
			this.dgvCuttingCondition.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
			this.dgvCuttingCondition.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
			this.dgvCuttingCondition.Size = new System.Drawing.Size(904, 328);
			this.dgvCuttingCondition.TabIndex = 5;
			this.dgvCuttingCondition.TabStop = false;
			this.dgvCuttingCondition.UseEditMenu = false;
			this.dgvCuttingCondition.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
			this.dgvCuttingCondition.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgvCuttingCondition_CellMouseDoubleClick);
			// 
			// panel5
			// 
			this.panel5.AutoSize = true;
			this.panel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel5.Controls.Add(this.linerPanel3);
			this.panel5.Controls.Add(this.lblWorkPartsNo);
			this.panel5.Controls.Add(this.caption3);
			this.panel5.Controls.Add(this.linerPanel4);
			this.panel5.Controls.Add(this.linerPanel8);
			this.panel5.Controls.Add(this.linerPanel2);
			this.panel5.Controls.Add(this.caption4);
			this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel5.Location = new System.Drawing.Point(6, 92);
			this.panel5.Name = "panel5";
			this.panel5.Size = new System.Drawing.Size(338, 170);
			this.panel5.TabIndex = 15;
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add(this.btnWorkPartsNoList);
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Location = new System.Drawing.Point(0, 140);
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.linerPanel3.Size = new System.Drawing.Size(338, 30);
			this.linerPanel3.TabIndex = 6;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// btnWorkPartsNoList
			// 
			this.btnWorkPartsNoList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWorkPartsNoList.BackgroundImage")));
			this.btnWorkPartsNoList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnWorkPartsNoList.BackgroundSize = 0;
			this.btnWorkPartsNoList.DisabledImage = null;
			this.btnWorkPartsNoList.EnabledImage = null;
			this.btnWorkPartsNoList.FillColor = System.Drawing.Color.Transparent;
			this.btnWorkPartsNoList.FillColor2 = System.Drawing.Color.Transparent;
			this.btnWorkPartsNoList.FlatAppearance.BorderSize = 0;
			this.linerPanel3.SetHorizontalDock(this.btnWorkPartsNoList, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
			this.btnWorkPartsNoList.Location = new System.Drawing.Point(198, 0);
			this.btnWorkPartsNoList.Margin = new System.Windows.Forms.Padding(0);
			this.btnWorkPartsNoList.Name = "btnWorkPartsNoList";
			this.btnWorkPartsNoList.Size = new System.Drawing.Size(140, 30);
			this.btnWorkPartsNoList.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnWorkPartsNoList.TabIndex = 0;
			this.btnWorkPartsNoList.Text = "||品番選択||";
			this.btnWorkPartsNoList.UseVisualStyleBackColor = true;
			this.linerPanel3.SetVerticalDock(this.btnWorkPartsNoList, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
			this.btnWorkPartsNoList.Click += new System.EventHandler(this.btnWorkPartsNoList_Click);
			// 
			// lblWorkPartsNo
			// 
			this.lblWorkPartsNo.Dock = System.Windows.Forms.DockStyle.Top;
			this.lblWorkPartsNo.Location = new System.Drawing.Point(0, 110);
			this.lblWorkPartsNo.Name = "lblWorkPartsNo";
			this.lblWorkPartsNo.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.lblWorkPartsNo.Size = new System.Drawing.Size(338, 30);
			this.lblWorkPartsNo.TabIndex = 1;
			this.lblWorkPartsNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// caption3
			// 
			this.caption3.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
			this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption3.Location = new System.Drawing.Point(0, 84);
			this.caption3.Name = "caption3";
			this.caption3.Size = new System.Drawing.Size(338, 26);
			this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption3.TabIndex = 3;
			this.caption3.TabStop = false;
			this.caption3.Text = "||対象品番||";
			// 
			// linerPanel4
			// 
			this.linerPanel4.AutoSize = true;
			this.linerPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel4.Controls.Add(this.dtpEnd);
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Location = new System.Drawing.Point(0, 62);
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.linerPanel4.Size = new System.Drawing.Size(338, 22);
			this.linerPanel4.TabIndex = 16;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// dtpEnd
			// 
			this.dtpEnd.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			this.linerPanel4.SetHorizontalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.dtpEnd.Location = new System.Drawing.Point(10, 0);
			this.dtpEnd.Margin = new System.Windows.Forms.Padding(0);
			this.dtpEnd.Name = "dtpEnd";
			this.dtpEnd.Size = new System.Drawing.Size(328, 22);
			this.dtpEnd.TabIndex = 10;
			this.linerPanel4.SetVerticalDock(this.dtpEnd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.dtpEnd.ValueChanged += new System.EventHandler(this.ctrl_Change);
			// 
			// linerPanel8
			// 
			this.linerPanel8.AutoSize = true;
			this.linerPanel8.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel8.Controls.Add(this.picDate);
			this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel8.Location = new System.Drawing.Point(0, 48);
			this.linerPanel8.Margin = new System.Windows.Forms.Padding(0);
			this.linerPanel8.Name = "linerPanel8";
			this.linerPanel8.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.linerPanel8.Size = new System.Drawing.Size(338, 14);
			this.linerPanel8.TabIndex = 50;
			this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel8.UnderlineVisible = false;
			// 
			// picDate
			// 
			this.picDate.DarkModeImageInvert = true;
			this.linerPanel8.SetHorizontalDock(this.picDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.picDate.Image = global::EvlaTix.KMV.Properties.Resources.ArrowBottom14B;
			this.picDate.Location = new System.Drawing.Point(167, 0);
			this.picDate.Margin = new System.Windows.Forms.Padding(0);
			this.picDate.Name = "picDate";
			this.picDate.Size = new System.Drawing.Size(14, 14);
			this.picDate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
			this.picDate.TabIndex = 4;
			this.picDate.TabStop = false;
			this.linerPanel8.SetVerticalDock(this.picDate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			// 
			// linerPanel2
			// 
			this.linerPanel2.AutoSize = true;
			this.linerPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.linerPanel2.Controls.Add(this.dtpStart);
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Location = new System.Drawing.Point(0, 26);
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.linerPanel2.Size = new System.Drawing.Size(338, 22);
			this.linerPanel2.TabIndex = 5;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// dtpStart
			// 
			this.dtpStart.Format = System.Windows.Forms.DateTimePickerFormat.Short;
			this.linerPanel2.SetHorizontalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
			this.dtpStart.Location = new System.Drawing.Point(10, 0);
			this.dtpStart.Margin = new System.Windows.Forms.Padding(0);
			this.dtpStart.Name = "dtpStart";
			this.dtpStart.Size = new System.Drawing.Size(328, 22);
			this.dtpStart.TabIndex = 8;
			this.linerPanel2.SetVerticalDock(this.dtpStart, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.dtpStart.ValueChanged += new System.EventHandler(this.ctrl_Change);
			// 
			// caption4
			// 
			this.caption4.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace;
			this.caption4.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption4.Location = new System.Drawing.Point(0, 0);
			this.caption4.Name = "caption4";
			this.caption4.Size = new System.Drawing.Size(338, 26);
			this.caption4.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption4.TabIndex = 4;
			this.caption4.TabStop = false;
			this.caption4.Text = "||対象期間||";
			// 
			// pnlMcSelect
			// 
			this.pnlMcSelect.Controls.Add(this.btnMcSelect);
			this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMcSelect.Location = new System.Drawing.Point(6, 62);
			this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
			this.pnlMcSelect.Name = "pnlMcSelect";
			this.pnlMcSelect.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.pnlMcSelect.Size = new System.Drawing.Size(338, 30);
			this.pnlMcSelect.TabIndex = 14;
			this.pnlMcSelect.Visible = false;
			// 
			// btnMcSelect
			// 
			this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
			this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnMcSelect.BackgroundSize = 0;
			this.btnMcSelect.DisabledImage = null;
			this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
			this.btnMcSelect.EnabledImage = null;
			this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
			this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
			this.btnMcSelect.FlatAppearance.BorderSize = 0;
			this.btnMcSelect.Location = new System.Drawing.Point(198, 0);
			this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
			this.btnMcSelect.Name = "btnMcSelect";
			this.btnMcSelect.Size = new System.Drawing.Size(140, 30);
			this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.btnMcSelect.TabIndex = 0;
			this.btnMcSelect.Text = "||設備選択||";
			this.btnMcSelect.UseVisualStyleBackColor = true;
			this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
			// 
			// labelSelectedMc
			// 
			this.labelSelectedMc.Dock = System.Windows.Forms.DockStyle.Top;
			this.labelSelectedMc.Location = new System.Drawing.Point(6, 32);
			this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
			this.labelSelectedMc.Name = "labelSelectedMc";
			this.labelSelectedMc.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
			this.labelSelectedMc.Size = new System.Drawing.Size(338, 30);
			this.labelSelectedMc.TabIndex = 3;
			this.labelSelectedMc.Text = "||選択設備名||";
			this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.labelSelectedMc.DoubleClick += new System.EventHandler(this.labelSelectedMc_DoubleClick);
			// 
			// pnlMcLabel
			// 
			this.pnlMcLabel.Controls.Add(this.pnlMcPadding1);
			this.pnlMcLabel.Controls.Add(this.chkNcSearch);
			this.pnlMcLabel.Dock = System.Windows.Forms.DockStyle.Top;
			this.pnlMcLabel.Location = new System.Drawing.Point(6, 6);
			this.pnlMcLabel.Margin = new System.Windows.Forms.Padding(4);
			this.pnlMcLabel.Name = "pnlMcLabel";
			this.pnlMcLabel.Size = new System.Drawing.Size(338, 26);
			this.pnlMcLabel.TabIndex = 12;
			// 
			// pnlMcPadding1
			// 
			this.pnlMcPadding1.AutoScrollControlIntoView = true;
			this.pnlMcPadding1.BackColor = System.Drawing.Color.Transparent;
			this.pnlMcPadding1.BorderColor = System.Drawing.Color.Black;
			this.pnlMcPadding1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
			this.pnlMcPadding1.BorderWidth = 0;
			this.pnlMcPadding1.Curvature = 0;
			this.pnlMcPadding1.Cutting = 0;
			this.pnlMcPadding1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.pnlMcPadding1.FillColor = System.Drawing.Color.Transparent;
			this.pnlMcPadding1.FillColor2 = System.Drawing.Color.Transparent;
			this.pnlMcPadding1.FillColor2Position = 0.5F;
			this.pnlMcPadding1.FillColor3 = System.Drawing.Color.Empty;
			this.pnlMcPadding1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
			this.pnlMcPadding1.Location = new System.Drawing.Point(78, 0);
			this.pnlMcPadding1.Margin = new System.Windows.Forms.Padding(4);
			this.pnlMcPadding1.MouseDownBackColor = System.Drawing.Color.Empty;
			this.pnlMcPadding1.MouseOverBackColor = System.Drawing.Color.Empty;
			this.pnlMcPadding1.MouseWheelEnabled = true;
			this.pnlMcPadding1.Name = "pnlMcPadding1";
			this.pnlMcPadding1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
			this.pnlMcPadding1.SeparatorWidth = 1;
			this.pnlMcPadding1.ShowHSeparator = true;
			this.pnlMcPadding1.ShowVSeparator = false;
			this.pnlMcPadding1.Size = new System.Drawing.Size(260, 26);
			this.pnlMcPadding1.TabIndex = 4;
			this.pnlMcPadding1.UseCurvatureLeftBottom = true;
			this.pnlMcPadding1.UseCurvatureLeftTop = true;
			this.pnlMcPadding1.UseCurvatureRightBottom = true;
			this.pnlMcPadding1.UseCurvatureRightTop = true;
			this.pnlMcPadding1.UseCuttingLeftBottom = true;
			this.pnlMcPadding1.UseCuttingLeftTop = true;
			this.pnlMcPadding1.UseCuttingRightBottom = true;
			this.pnlMcPadding1.UseCuttingRightTop = true;
			// 
			// chkNcSearch
			// 
			this.chkNcSearch.AutoSize = true;
			this.chkNcSearch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkNcSearch.BackgroundImage")));
			this.chkNcSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.chkNcSearch.Dock = System.Windows.Forms.DockStyle.Left;
			this.chkNcSearch.FillColor = System.Drawing.Color.Transparent;
			this.chkNcSearch.FillColor2 = System.Drawing.Color.Transparent;
			this.chkNcSearch.Location = new System.Drawing.Point(0, 0);
			this.chkNcSearch.Margin = new System.Windows.Forms.Padding(4);
			this.chkNcSearch.Name = "chkNcSearch";
			this.chkNcSearch.Padding = new System.Windows.Forms.Padding(6, 0, 0, 0);
			this.chkNcSearch.PressColorRate = 80;
			this.chkNcSearch.Size = new System.Drawing.Size(78, 26);
			this.chkNcSearch.Style = Ralvero.Common.UI.ButtonStyle.Normal;
			this.chkNcSearch.TabIndex = 1;
			this.chkNcSearch.Text = "||設備||";
			this.chkNcSearch.UseVisualStyleBackColor = true;
			this.chkNcSearch.CheckedChanged += new System.EventHandler(this.chkNcSearch_CheckedChanged);
			// 
			// btnRefleshGraph
			// 
			this.btnRefleshGraph.BackColor = System.Drawing.Color.Transparent;
			this.btnRefleshGraph.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRefleshGraph.BackgroundImage")));
			this.btnRefleshGraph.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
			this.btnRefleshGraph.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.linerPanel1.SetHorizontalDock(this.btnRefleshGraph, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
			this.btnRefleshGraph.Image = global::EvlaTix.KMV.Properties.Resources.Graph24;
			this.btnRefleshGraph.Location = new System.Drawing.Point(85, 5);
			this.btnRefleshGraph.Name = "btnRefleshGraph";
			this.btnRefleshGraph.Size = new System.Drawing.Size(180, 50);
			this.btnRefleshGraph.TabIndex = 2;
			this.btnRefleshGraph.Text = "||グラフ表示||";
			this.linerPanel1.SetVerticalDock(this.btnRefleshGraph, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
			this.btnRefleshGraph.Click += new System.EventHandler(this.btnRefleshGraph_Click);
			// 
			// editor
			// 
			this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
			this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
			this.editor.Validate += new System.EventHandler(this.editor_Validate);
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add(this.btnRefleshGraph);
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.linerPanel1.Location = new System.Drawing.Point(0, 0);
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size(350, 60);
			this.linerPanel1.TabIndex = 3;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// NeckProcessSearchForm
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.AutoScroll = true;
			this.ClientSize = new System.Drawing.Size(1264, 681);
			this.ConfigPanelWidth = 350;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.Name = "NeckProcessSearchForm";
			this.ShowIcon = false;
			this.Text = "||ネック工程検索||";
			this.ToolPanelVisible = false;
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.NeckProcessSearchForm_FormClosed);
			this.Load += new System.EventHandler(this.NeckProcessSearchForm_Load);
			this.pnlConfig.ResumeLayout(false);
			this.pnlConfig.PerformLayout();
			this.pnlMain.ResumeLayout(false);
			this.pnlConfigTool.ResumeLayout(false);
			this.splitContainer1.Panel1.ResumeLayout(false);
			this.splitContainer1.Panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
			this.splitContainer1.ResumeLayout(false);
			this.panel3.ResumeLayout(false);
			this.panel4.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.dgvCuttingCondition)).EndInit();
			this.panel5.ResumeLayout(false);
			this.panel5.PerformLayout();
			this.linerPanel3.ResumeLayout(false);
			this.linerPanel4.ResumeLayout(false);
			this.linerPanel8.ResumeLayout(false);
			this.linerPanel8.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.picDate)).EndInit();
			this.linerPanel2.ResumeLayout(false);
			this.pnlMcSelect.ResumeLayout(false);
			this.pnlMcLabel.ResumeLayout(false);
			this.pnlMcLabel.PerformLayout();
			this.linerPanel1.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		/// <summary>
		/// Per-process cycle-time statistics computed by GetNeckDatas and read by DrawGraph for the
		/// bar heights, the whiskers and the y-axis maximum.
		/// </summary>
		private class NeckData
		{
			internal double Average { get; set; }

			internal double Max { get; set; }

			internal double Min { get; set; }
		}
	}
}
