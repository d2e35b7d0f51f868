/*
 * Lays out a production plan sequence as a spreadsheet-like grid. Seven header rows hold totals,
 * and each plan gets an eight-row block: seven content rows and a separator. One column is added
 * per configured date to the right of the sum column. Draw rebuilds the layout and a new
 * EditorFlow. The Set*Cell helpers write each cell's first value and register bindings in that
 * flow, so editor_ConfigToCtl refreshes cells from the model and editor_CtlToConfig writes edits
 * back. Clickable cells store an Action in their Tag, which grid_CellMouseDown runs on a left
 * click.
 */
using EvlaTix.KMLib.Forms;
using GalleVio.AzureDb;
using System;
using System.Drawing;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Forms;
namespace EvlaTix.ProductionPlanPlugin
{
	using static Ralvero.Common.Data.BoolMixIn;
	using static System.Drawing.ColorMixIn;
	using static Ralvero.Common.Data.DateTimeMixIn;
	using static Ralvero.Common.Data.FloatMixIn;
	using static Ralvero.Common.Data.FontMixIn;
	using static Ralvero.Common.Data.IEnumerableMixIn;
	using static Ralvero.Common.Data.ObjectMixIn;
	using static Ralvero.Common.UI.ControlMixIn;
	using static Ralvero.Common.UI.DataGridViewMixIn;
	using static Ralvero.Common.UI.DataGridViewBandMixIn;
	using static Ralvero.Common.UI.DataGridViewCellMixIn;
	using static Ralvero.Common.UI.FormMixIn;
	using static EvlaTix.KMLib.Controls.Gui;
	using Ralvero.Common.UI;
	using Ralvero.Common.Data;
	using EvlaTix.KMLib.Controls;

	internal partial class ProductionPlanGrid : UserControl
	{
		/// <summary>
		/// Starts with an empty handler so it can be raised without a null check; the CtlToConfig
		/// binding registered in Draw raises it.
		/// </summary>
		public event EventHandler CtlChange = (s, e) => { };
		/// <summary>
		/// Multiplies fonts, column widths and row heights, but only when Draw next runs.
		/// </summary>
		public float ZoomScale { get; set; } = 1;
		public ProductionPlanGrid()
		{
			InitializeComponent();
			if (ViewerPluginBase.Program.IsDesignMode) return;
			ControlMixIn.RefreshTabIndex(this);
			chkDetailVisible.Text = ResStr(42);
			// Taken once from the designer font, so every Draw scales from the same base and
			// repeated zooms do not compound on the already-zoomed grid.Font.
			DefaultCellFont = FontMixIn.CreateSizeChangedFont(grid.Font, grid.Font.Size);
			// Seq is still null here, so this returns at once; the real first layout happens in
			// Init.
			Draw();
		}
		private ProductionPlanSeq Seq { get; set; }
		private GalleVio.ProductionPlans.ProductionPlanList Plans => Seq?.Plans;
		private Font HeaderFont { get; set; }
		private Font DefaultCellFont { get; }

		public void Init(ProductionPlanSeq seq)
		{
			Seq = seq;
			Draw();
		}
		/// <summary>
		/// Replaced on every Draw, so bindings from the previous layout are dropped together with
		/// it.
		/// </summary>
		private EditorFlow<ProductionPlanGrid> Flow { get; set; }
		/// <summary>
		/// Stops a nested call to Draw, made by a handler that fires while the grid is being
		/// rebuilt, from starting a second rebuild.
		/// </summary>
		private bool Drawing { get; set; }
		public void Draw()
		{
			if (Plans == null) return;
			if (Drawing) return;
			try
			{
				Drawing = true;
				Flow = new EditorFlow<ProductionPlanGrid>(this);
				// Old spans are cleared first because the same cells are spanned again below, and
				// the plan count or date range may have changed.
				grid.ClearCellSpan();
				Flow.Add(chkDetailVisible, x => x.Seq.DetailVisible);
				// At ZoomScale 1.5 the header font is 12pt, the grid font 13.5pt and the checkbox
				// font about 14.6pt.
				HeaderFont = FontMixIn.CreateSizeChangedFont(DefaultCellFont, 8 * ZoomScale);
				grid.Font = FontMixIn.CreateSizeChangedFont(DefaultCellFont, 9.0f * ZoomScale);
				chkDetailVisible.Font = FontMixIn.CreateSizeChangedFont(DefaultCellFont, 9.75f * ZoomScale);
				chkDetailVisible.Size = new Size(Zoom(90), Zoom(17));
				grid.RowTemplate.Height = Zoom(35);
				grid.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
				// For 3 plans this gives 7 + 3 × 8 = 31 rows.
				grid.RowCount = HeaderRowCount + Plans.Items.Count * PlanRowCount;
				// The 15 designer columns from colSelect to colDayHeader come first, then colSum,
				// then one column per day; with DayCount 7 that makes 23, and the day columns are
				// created here rather than in the designer.
				grid.ColumnCount = PlanInfoColCount + 1 + Plans.Config.DayCount;
				// Freezing row 6 keeps all seven header rows in view, because a frozen row also
				// freezes every row above it.
				grid.Rows[HeaderRowCount - 1].Frozen = true;
				colSum.Frozen = true;
				// Math.Max keeps every size at least 1 pixel even at very small scales; at
				// ZoomScale 1.2, Zoom(35) is 42.
				int Zoom(float size) => Math.Max(1, UiMixIns.ToInt(FloatMixIn.RoundOff(size * ZoomScale, 0)));
				// Columns without a case, which are colId, colOrderNo, colHeader1, colHeader2,
				// colSum and every day column, get Zoom(80).
				foreach (var col in grid.Columns.ToList())
				{
					col.Width = col
						.Switch()
						.Case<int>(colSelect, Zoom(8))
						.Case(colValue1, Zoom(120))
						.Case(colPlanCount, Zoom(35))
						.Case(colValue2, Zoom(90))
						.Case(colFinishCount, Zoom(35))
						.Case(colNgCount, Zoom(35))
						.Case(colHeader3, Zoom(130))
						.Case(colValue3, Zoom(40))
						.Case(colComment, Zoom(40))
						.Case(colProgress, Zoom(40))
						.Case(colDayHeader, Zoom(100))
						.Default(Zoom(80));
				}
				// These are flow actions, not one-off assignments, so the columns show or hide
				// again whenever the checkbox binding changes DetailVisible.
				Flow.Add(() => colOrderNo.Visible = Seq.DetailVisible);
				Flow.Add(() => colHeader3.Visible = Seq.DetailVisible);
				Flow.Add(() => colValue3.Visible = Seq.DetailVisible);
				Flow.Add(() => colComment.Visible = Seq.DetailVisible);
				// The cell is replaced only when it is not already a control cell, so the host
				// cell survives later redraws.
				if (!(grid[colSelect, 0] is DataGridViewControlCell))
				{
					grid[colSelect, 0] = new DataGridViewControlCell();
				}
				// Hosts pnlHeader in a block that spans 14 columns (PlanInfoColCount - 1) and
				// header rows 0 to 4.
				SetHeaderCell(colSelect, 0, pnlHeader, PlanInfoColCount - 1, 5);
				// Row 5 column titles span two rows, filling rows 5 and 6; the header and value
				// pairs also span two columns.
				SetHeaderCell(colSelect, 5, "", 1, 2);
				SetHeaderCell(colId, 5, ResStr(1), 1, 2);
				SetHeaderCell(colOrderNo, 5, ResStr(2), 1, 2);
				SetHeaderCell(colHeader1, 5, ResStr(3), 2, 2);
				SetHeaderCell(colPlanCount, 5, ResStr(4), 1, 2);
				SetHeaderCell(colHeader2, 5, ResStr(5), 2, 2);
				SetHeaderCell(colFinishCount, 5, ResStr(6), 1, 2);
				SetHeaderCell(colNgCount, 5, ResStr(7), 1, 2);
				SetHeaderCell(colHeader3, 5, ResStr(8), 2, 2);
				SetHeaderCell(colComment, 5, ResStr(9), 1, 2);
				SetHeaderCell(colProgress, 5, ResStr(10), 1, 2);
				SetRightHeaderCell(colDayHeader, 0, ResStr(11));
				SetRightHeaderCell(colDayHeader, 1, ResStr(12));
				SetRightHeaderCell(colDayHeader, 2, ResStr(13));
				SetRightHeaderCell(colDayHeader, 3, ResStr(14));
				SetRightHeaderCell(colDayHeader, 4, ResStr(15));
				SetRightHeaderCell(colDayHeader, 5, ResStr(16));
				SetRightHeaderCell(colDayHeader, 6, ResStr(17));
				// Rows 0 to 4 of colSum hold grand totals, and each matches a label that
				// colDayHeader places in the same row.
				SetLeftReadOnlyCell(colSum, 0, _ => Plans.Sum.PlanCount);
				SetLeftReadOnlyCell(colSum, 1, _ => Plans.Sum.CorrectedFinishCount);
				SetLeftReadOnlyCell(colSum, 2, _ => Plans.Sum.PlanMinuteStr);
				SetLeftReadOnlyCell(colSum, 3, _ => Plans.Sum.FinishMinuteStr);
				SetTextCell(colSum, 4, _ => Plans.Sum.Comment);
				SetHeaderCell(colSum, 5, ResStr(18), 1, 2);
				// Day column i sits at colSum.Index + 1 + i, and DrawPlan and SetBackColor use the
				// same offset.
				foreach (var (date, index) in Plans.Config.GetDates().AndIndex())
				{
					var sum = Plans.GetSum(date);
					var col = colSum.Offset(1 + index);
					SetLeftReadOnlyCell(col, 0, e => sum.PlanCount);
					SetLeftReadOnlyCell(col, 1, e => sum.CorrectedFinishCount);
					SetLeftReadOnlyCell(col, 2, e => sum.PlanMinuteStr);
					SetLeftReadOnlyCell(col, 3, e => sum.FinishMinuteStr);
					SetTextCell(col, 4, _ => sum.Comment);
					SetHeaderCell(col, 5, DateToStr(date));
					// "ddd" gives the abbreviated weekday name in the current culture.
					SetHeaderCell(col, 6, date.ToString("ddd"));
				}
				foreach (var (plan, index) in Plans.Items.AndIndex())
				{
					DrawPlan(plan, index);
				}
				// Registered after every cell binding; it sets each cell's text colour from its
				// effective background, so text stays readable on accent, progress and weekend
				// tints.
				Flow.AddConfigToCtl(() =>
				{
					foreach (var cell in grid)
					{
						cell.Style.ForeColor = UiMixIns.BackToFore(cell.InheritedStyle.BackColor);
						cell.Style.SelectionForeColor = UiMixIns.BackToFore(cell.InheritedStyle.SelectionBackColor);
					}
				});
				Flow.AddCtlToConfig(() => CtlChange(this, EventArgs.Empty));
				// Rows that already exist do not pick up a changed RowTemplate height, so the
				// zoomed height is applied to every row here.
				foreach (var row in grid.Rows.ToList())
				{
					row.Height = grid.RowTemplate.Height;
				}

				editor.Update(false);
			}
			finally
			{
				// In finally so an exception during layout does not leave Draw blocked for good.
				Drawing = false;
			}
		}
		private void DrawPlan(ProductionPlan plan, int index)
		{
			// For plan index 2 this gives 7 + 2 × 8 = 23, so rows 23 to 29 are content and row 30
			// is the separator.
			var start = HeaderRowCount + index * PlanRowCount;
			// Only the seven content rows get the plan index; the separator has no tag, so
			// grid_CurrentCellChanged ignores it.
			foreach (var i in Enumerable.Range(0, PlanRowCount - 1))
			{
				grid.Rows[start + i].Tag = index;
			}
			// The separator spans every column, the day columns included.
			SetHeaderCell(colSelect, start + PlanRowCount - 1, "", grid.Columns.Count);
			grid.Rows[start + PlanRowCount - 1].Height = 4;
			// default becomes grid.BackColor inside SetHeaderCell, so only the selected plan's
			// strip shows the accent colour.
			var selectColor = index != Seq.SelectedPlanIndex ? default : AccentColor;
			SetHeaderCell(colSelect, start, "", 1, PlanRowCount - 1, selectColor);
			SetReadOnlyCell(colId, start, _ => plan.Id, 1, PlanRowCount - 1);
			SetTextCell(colOrderNo, start, _ => plan.OrderNo, 1, PlanRowCount - 1);
			SetRightHeaderCell(colHeader1, start, ResStr(19));
			SetRightHeaderCell(colHeader1, start + 1, "");
			SetRightHeaderCell(colHeader1, start + 2, ResStr(20));
			SetRightHeaderCell(colHeader1, start + 3, ResStr(21));
			SetRightHeaderCell(colHeader1, start + 4, ResStr(43));
			// Spans rows 5 and 6 so it lines up with the two-row intensity mode cell beside it.
			SetRightHeaderCell(colHeader1, start + 5, ResStr(22), 1, 2);
			SetTextCell(colValue1, start + 0, e => plan.Client);
			SetProcessSelectButtonCell(colValue1, start + 1, plan);
			SetTextCell(colValue1, start + 2, e => plan.PartsName);
			SetTextCell(colValue1, start + 3, e => plan.PartsNo);
			SetTextCell(colValue1, start + 4, e => plan.ProcessName);
			SetIntensityModeCell(colValue1, start + 5, plan, 1, 2);
			SetReadOnlyCell(colPlanCount, start, e => plan.Sum.PlanCount, 1, PlanRowCount - 1);
			SetRightHeaderCell(colHeader2, start, ResStr(23), 1, 2);
			SetRightHeaderCell(colHeader2, start + 2, ResStr(24), 1, 2);
			SetRightHeaderCell(colHeader2, start + 4, ResStr(25));
			SetRightHeaderCell(colHeader2, start + 5, ResStr(26));
			SetRightHeaderCell(colHeader2, start + 6, ResStr(27));
			SetDateCell(colValue2, start + 0, x => plan.DeliveryDate, (x, date) => plan.DeliveryDate = date, 1, 2);
			SetLeftReadOnlyCell(colValue2, start + 2, e => DateToStr(plan.FinishDate), 1, 2);
			SetDateCell(colValue2, start + 4, e => plan.ArrivalDate, (e, date) => plan.ArrivalDate = date);
			SetLeftReadOnlyCell(colValue2, start + 5, e => DateToStr(plan.StartDate));
			// Uses the tuple overload, so the date picker also offers the automatic option for
			// this date.
			SetDateCell(colValue2, start + 6, e => (plan.AutoExpirationDate, plan.ExpirationDate), (e, value) =>
			{
				plan.AutoExpirationDate = value.autoExpirationDate;
				plan.ExpirationDate = value.expirationDate;
			});
			SetReadOnlyCell(colFinishCount, start, e => plan.Sum.CorrectedFinishCount, 1, PlanRowCount - 1);
			SetReadOnlyCell(colNgCount, start, e => plan.Sum.NgCount, 1, PlanRowCount - 1);
			SetRightHeaderCell(colHeader3, start, ResStr(28));
			SetRightHeaderCell(colHeader3, start + 1, ResStr(29));
			SetRightHeaderCell(colHeader3, start + 2, ResStr(30));
			// Spans two columns and so also covers colValue3, which gets no cell of its own in
			// this row.
			SetHeaderCell(colHeader3, start + 3, ResStr(31), 2);
			SetRightHeaderCell(colHeader3, start + 4, ResStr(32));
			SetRightHeaderCell(colHeader3, start + 5, ResStr(33));
			SetRightHeaderCell(colHeader3, start + 6, ResStr(34));
			SetLeftReadOnlyCell(colValue3, start + 0, e => plan.RealProcessMinuteStr);
			// The enable check runs again on every ConfigToCtl, so the cell locks or unlocks as
			// the plan changes.
			SetTextCell(colValue3, start + 1, _ => plan.AutoProcessMinuteStr, getInputEnable:() => plan.AutoProcessMinuteEditable);
			SetTextCell(colValue3, start + 2, _ => plan.StopInPrgMinuteStr, getInputEnable: () => plan.StopInPrgMinuteEditable);
			SetTextCell(colValue3, start + 4, _ => plan.FirstSetupMinute);
			SetTextCell(colValue3, start + 5, _ => plan.LastSetupMinute);
			SetTextCell(colValue3, start + 6, _ => plan.SpareRate);
			SetTextCell(colComment, start, _ => plan.Comment, 1, PlanRowCount - 1);
			SetReadOnlyCell(colProgress, start, e => plan.ProgressStr, 1, PlanRowCount - 1, e => plan.ProgressColor);
			SetRightHeaderCell(colDayHeader, start, ResStr(35));
			SetRightHeaderCell(colDayHeader, start + 1, ResStr(36));
			SetRightHeaderCell(colDayHeader, start + 2, ResStr(37));
			SetRightHeaderCell(colDayHeader, start + 3, ResStr(38));
			SetRightHeaderCell(colDayHeader, start + 4, ResStr(39));
			SetRightHeaderCell(colDayHeader, start + 5, ResStr(40));
			SetRightHeaderCell(colDayHeader, start + 6, ResStr(41));
			SetLeftReadOnlyCell(colSum, start, e => plan.Sum.PlanCount);
			SetLeftReadOnlyCell(colSum, start + 1, e => plan.Sum.FinishCount);
			SetLeftReadOnlyCell(colSum, start + 2, e => plan.Sum.NgCount, getBackColor: e => plan.Sum.NgCountColor);
			SetLeftReadOnlyCell(colSum, start + 3, e => plan.Sum.CorrectCount);
			SetLeftReadOnlyCell(colSum, start + 4, e => plan.Sum.PlanMinuteStr);
			SetLeftReadOnlyCell(colSum, start + 5, e => plan.Sum.FinishMinuteStr);
			SetTextCell(colSum, start + 6, _ => plan.Sum.Comment);
			// When a plan has no entry for a date, the seven rows of that column become empty,
			// non-editable header cells.
			foreach (var (date, dateIndex) in Plans.Config.GetDates().AndIndex())
			{
				var col = colSum.Offset(dateIndex + 1);
				var item = plan[date];
				if (item == null)
				{
					foreach (var i in Enumerable.Range(0, PlanRowCount - 1))
					{
						SetHeaderCell(col, start + i, "");
					}
					continue;
				}
				SetTextCell(col, start + 0, _ => item.PlanCount);
				SetLeftReadOnlyCell(col, start + 1, e => item.FinishCount);
				SetLeftReadOnlyCell(col, start + 2, e => item.NgCount, getBackColor: e => item.NgCountColor);
				SetTextCell(col, start + 3, _ => item.CorrectCount);
				SetLeftReadOnlyCell(col, start + 4, e => item.PlanMinuteStr);
				SetLeftReadOnlyCell(col, start + 5, e => item.FinishMinuteStr);
				SetTextCell(col, start + 6, _ => item.Comment);
			}
		}
		private Color DisableBackColor => Blend(Color.LightGray, Color.Black, 0.1);
		private Color InputBackColor => Blend(Color.White, Color.Black, 0.05);
		/// <summary>
		/// Day columns that fall on Saturday or Sunday are blended 15% toward HotPink. Input cells
		/// show the system highlight when selected; other cells keep the same colour, so selecting
		/// them shows no highlight.
		/// </summary>
		private void SetBackColor(DataGridViewColumn col, int rowIndex, bool isInput, Color backColor)
		{
			if (Seq.PlanIsReadOnly)
			{
				isInput = false;
			}
			var cell = grid[col, rowIndex];
			var tempColor = backColor;
			// The first day column has index 16, which gives offset 0, the first date; info
			// columns and colSum give a negative offset and are never tinted.
			var planTableOffset = col.Index - colSum.Index - 1;
			if (planTableOffset >= 0)
			{
				var date = Plans.Config.GetDates().ValueOrDefault(planTableOffset);
				if (date.DayOfWeek.EqualsAny(DayOfWeek.Sunday, DayOfWeek.Saturday))
				{
					tempColor = Blend(tempColor, Color.HotPink, 0.15);
				}
			}
			cell.Style.BackColor = tempColor;
			cell.Style.SelectionBackColor = isInput ? SystemColors.Highlight : tempColor;
		}
		/// <summary>
		/// A read-only sequence overrides isInput, so no cell can be edited whatever the caller
		/// asks for.
		/// </summary>
		private void SetInputEnable(DataGridViewColumn col, int rowIndex, bool isInput, Color backColor)
		{
			var cell = grid[col, rowIndex];
			if (Seq.PlanIsReadOnly)
			{
				isInput = false;
			}
			cell.ReadOnly = Not(isInput);
			SetBackColor(col, rowIndex, isInput, backColor);
		}
		/// <summary>
		/// After the process is chosen, the sequence is validated and the whole grid is redrawn,
		/// because the plan's other fields may change.
		/// </summary>
		private void SetProcessSelectButtonCell(DataGridViewColumn col, int rowIndex, ProductionPlan plan)
		{
			SetButtonCell(col, rowIndex, ResStr(44));
			grid[col, rowIndex].Tag = new Action(() =>
			{
				Seq.SelectProcessInfo(plan);
				Seq.Validate();
				Draw();
				editor.Update(false);
			});
		}
		/// <summary>
		/// An existing button cell is reused so repeated Draw calls do not replace it; spans are
		/// set only for 2 or more rows or columns.
		/// </summary>
		private void SetButtonCell(DataGridViewColumn col, int rowIndex, string text, int colSpan = 1, int rowSpan = 1)
		{
			DataGridViewButtonExCell cell;
			cell = grid[col, rowIndex] as DataGridViewButtonExCell;
			if (cell == null)
			{
				cell = new DataGridViewButtonExCell();
				grid[col, rowIndex] = cell;
			}
			if (colSpan >= 2 || rowSpan >= 2)
			{
				cell.SetSpan(colSpan, rowSpan);
			}
			cell.Value = text;
			cell.Style.Font = HeaderFont;
		}
		/// <summary>
		/// Changes the value and style of the cell already in place, without changing its type;
		/// read-only state and colours are set through SetInputEnable.
		/// </summary>
		private void SetCell(DataGridViewColumn col, int rowIndex, object value, int colSpan, int rowSpan, DataGridViewContentAlignment align, bool isHeader, bool isInput, Color backColor)
		{
			var cell = grid[col, rowIndex];
			if (colSpan >= 2 || rowSpan >= 2)
			{
				cell.SetSpan(colSpan, rowSpan, align.ToContentAlignment());
			}
			cell.Value = value;
			cell.Style.Alignment = align;
			cell.Style.Font = isHeader ? HeaderFont : grid.Font;
			SetInputEnable(col, rowIndex, isInput, backColor);
		}
		private void SetHeaderCell(DataGridViewColumn col, int rowIndex, object value, int colSpan = 1, int rowSpan = 1, Color backColor = default)
		{
			if (backColor == default) backColor = grid.BackColor;
			SetCell(col, rowIndex, value, colSpan, rowSpan, DataGridViewContentAlignment.MiddleCenter, true, false, backColor);
		}
		private void SetRightHeaderCell(DataGridViewColumn col, int rowIndex, object value, int colSpan = 1, int rowSpan = 1)
		{
			SetCell(col, rowIndex, value, colSpan, rowSpan, DataGridViewContentAlignment.MiddleRight, true, false, grid.BackColor);
		}
		private void SetReadOnlyCell(DataGridViewColumn col, int rowIndex, Func<ProductionPlanGrid, object> getAction, int colSpan = 1, int rowSpan = 1, Func<ProductionPlanGrid, Color> getBackColor = null)
		{
			SetReadOnlyCellCore(col, rowIndex, getAction, colSpan, rowSpan, DataGridViewContentAlignment.MiddleCenter, getBackColor);
		}
		private void SetLeftReadOnlyCell(DataGridViewColumn col, int rowIndex, Func<ProductionPlanGrid, object> getAction, int colSpan = 1, int rowSpan = 1, Func<ProductionPlanGrid, Color> getBackColor = null)
		{
			SetReadOnlyCellCore(col, rowIndex, getAction, colSpan, rowSpan, DataGridViewContentAlignment.MiddleLeft, getBackColor);
		}
		/// <summary>
		/// The colour is chosen once for the first paint. The flow binding then reads the value
		/// again, and the colour only when getBackColor is given. Color.Empty from getBackColor
		/// means "use the disabled colour".
		/// </summary>
		private void SetReadOnlyCellCore(DataGridViewColumn col, int rowIndex, Func<ProductionPlanGrid, object> getAction, int colSpan, int rowSpan, DataGridViewContentAlignment align, Func<ProductionPlanGrid, Color> getBackColor)
		{
			var backColor = DisableBackColor;
			if (getBackColor != null)
			{
				if (getBackColor(this) != Color.Empty)
				{
					backColor = getBackColor(this);
				}
			}
			SetCell(col, rowIndex, getAction(this), colSpan, rowSpan, align, false, false, backColor);
			Flow.AddConfigToCtl(() =>
			{
				grid[col, rowIndex].Value = getAction(this);
				if (getBackColor != null)
				{
					backColor = getBackColor(this);
					if (backColor == Color.Empty)
					{
						backColor = DisableBackColor;
					}
					SetBackColor(col, rowIndex, false, backColor);
				}
			});
		}
		/// <summary>
		/// The cell starts empty. Its value comes from the flow binding, which receives the member
		/// as an expression tree.
		/// </summary>
		private void SetTextCell<TValue>(DataGridViewColumn col, int rowIndex, Expression<Func<ProductionPlanGrid, TValue>> getAction, int colSpan = 1, int rowSpan = 1, Func<bool> getInputEnable = null)
		{
			SetCell(col, rowIndex, "", colSpan, rowSpan, DataGridViewContentAlignment.MiddleLeft, false, true, InputBackColor);
			Flow.Add(grid[col, rowIndex], getAction);
			if (getInputEnable != null)
			{
				Flow.Add(() =>
				{
					SetInputEnable(col, rowIndex, getInputEnable(), getInputEnable() ? InputBackColor : DisableBackColor);
				});
			}
		}
		/// <summary>
		/// Wraps the plain date with auto set to false and drops the auto flag when writing back,
		/// so only the date is stored.
		/// </summary>
		private void SetDateCell(DataGridViewColumn col, int rowIndex, Func<ProductionPlanGrid, DateTime> getAction, Action<ProductionPlanGrid, DateTime> setAction, int colSpan = 1, int rowSpan = 1)
		{
			SetDateCellCore(col, rowIndex, false, 
				x => (false, getAction(x)), 
				(x, value) => setAction(x, value.date),
				colSpan, 
				rowSpan);
		}
		private void SetDateCell(DataGridViewColumn col, int rowIndex, Func<ProductionPlanGrid, (bool autoExpirationDate, DateTime expirationDate)> getAction, Action<ProductionPlanGrid, (bool autoExpirationDate, DateTime expirationDate)> setAction, int colSpan = 1, int rowSpan = 1)
		{
			SetDateCellCore(col, rowIndex, true, getAction, setAction, colSpan, rowSpan);
		}
		private void SetDateCellCore(
			DataGridViewColumn col, 
			int rowIndex, 
			bool autoSupport, 
			Func<ProductionPlanGrid, (bool auto,DateTime date)> getAction, 
			Action<ProductionPlanGrid, (bool auto,DateTime date)> setAction, 
			int colSpan,
			int rowSpan)
		{
			var getText = new Func<string>(() => DateToStr(getAction(this).date));
			SetCell(col, rowIndex, getText(), colSpan, rowSpan, DataGridViewContentAlignment.MiddleLeft, false, false, InputBackColor);
			Flow.AddConfigToCtl(() => grid[col, rowIndex].Value = getText());
			// Opens a date drop-down at the mouse position, starting on today when the stored date
			// is the default value.
			grid[col, rowIndex].Tag = new Action(() =>
			{
				var date = getAction(this).date;
				if (DateTimeMixIn.IsDefault(date))
				{
					date = DateTime.Now.Date;
				}
				var frm = new DateSelectForm(autoSupport, getAction(this).auto, date);
				var pt = grid.PointToClient(MousePosition);
				frm.ShowDropDown(grid, pt.X, pt.Y);
				// Cancel leaves the model unchanged; otherwise the value is stored, the sequence
				// is validated and the grid is redrawn.
				frm.Closed += (s, e) =>
				{
					if (frm.DialogResult.IsCancel()) return;
					setAction(this, (frm.Auto, frm.Date));
					Seq.Validate();
					Draw();
					editor.Update(false);
				};
			});
		}
		/// <summary>
		/// The selection dialog is modal. Switching into the mode reported by
		/// IsKomMicsIntensityMode from another mode clears the plan's automatic process and stop
		/// minutes. This path refreshes through editor.Update only, with no Validate or Draw.
		/// </summary>
		private void SetIntensityModeCell(DataGridViewColumn col, int rowIndex, ProductionPlan plan, int colSpan = 1, int rowSpan = 1)
		{
			SetCell(col, rowIndex, plan.IntensityMode, colSpan, rowSpan, DataGridViewContentAlignment.MiddleLeft, false, false, InputBackColor);
			Flow.AddConfigToCtl(() => grid[col, rowIndex].Value = plan.IntensityMode);
			grid[col, rowIndex].Tag = new Action(() =>
			{
				var lastIsKomMisuIntensityMode = plan.IsKomMicsIntensityMode;
				var frm = new KmSelectForm<string>();
				frm.SetItems(plan.IntensityModes, x => x.ToString());
				frm.SelectedValue = plan.IntensityMode;
				if (frm.ShowDialogAndDispose(this).IsCancel())
				{
					return;
				}
				plan.IntensityMode = frm.SelectedValue;
				if (plan.IsKomMicsIntensityMode && Not(lastIsKomMisuIntensityMode))
				{
					plan.ClearAutoProcessAndStopInPrgMinute();
				}
				editor.Update(false);
			});
		}
		/// <summary>
		/// A default DateTime is shown as an empty string, not as a real date.
		/// </summary>
		private string DateToStr(DateTime date)
		{
			if (!DateTimeMixIn.IsDefault(date)) return date.ToYYYYMMDD();
			return "";
		}
		/// <summary>
		/// Rows 0 to 4 hold totals and rows 5 and 6 hold column titles, dates and weekdays.
		/// </summary>
		private int HeaderRowCount => 7;
		private int PlanInfoColCount => 15;
		/// <summary>
		/// Seven content rows plus one separator row.
		/// </summary>
		private int PlanRowCount => 8;
		/// <summary>
		/// Handling the event with an empty body stops DataGridView from showing its default error
		/// dialog.
		/// </summary>
		private void grid_DataError(object sender, DataGridViewDataErrorEventArgs e)
		{
		}
		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			Flow?.ConfigToCtl();
		}
		/// <summary>
		/// PartsNo and ProcessName are captured before the edits are written back. Afterwards, any
		/// plan in the mode reported by IsKomMicsIntensityMode whose parts or process changed has
		/// its automatic minutes cleared. The plans are matched by position, so this depends on
		/// Items keeping its order.
		/// </summary>
		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			var origPartsList = Plans.Items.Select(x => x.PartsNo).ToList();
			var origProcessList = Plans.Items.Select(x => x.ProcessName).ToList();
			Flow?.CtlToConfig();
			foreach (var (ent, origPartsNo, origProcessName) in Plans.Items.Zip(origPartsList, origProcessList))
			{
				if (Not(ent.IsKomMicsIntensityMode)) continue;
				if (ent.PartsNo != origPartsNo || ent.ProcessName != origProcessName)
				{
					ent.ClearAutoProcessAndStopInPrgMinute();
				}
			}
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			Seq.Validate();
		}
		/// <summary>
		/// Both overloads forward edits to editor.Update: this one for a finished cell edit, the
		/// other for the checkbox change.
		/// </summary>
		private void ctl_CtlChange(object sender, DataGridViewCellEventArgs e)
		{
			editor.Update();
		}
		private void ctl_CtlChange(object sender, EventArgs e)
		{
			editor.Update();
		}

		/// <summary>
		/// Moving to a cell in another plan's block changes the selected plan and redraws, so the
		/// selection strip follows; cells in header or separator rows have no tag and are ignored.
		/// </summary>
		private void grid_CurrentCellChanged(object sender, EventArgs e)
		{
			var cell = grid.SelectedCells.ToList().FirstOrDefault();
			if (cell == null) return;
			var index = cell.OwningRow.TagOrDefault(-1);
			if (index < 0) return;
			if (Seq.SelectedPlanIndex == index) return;
			Seq.SelectedPlanIndex = index;
			Draw();
		}
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(ProductionPlanGrid), no);
		}

		/// <summary>
		/// Only left clicks on a sequence that is not read-only run a cell's action. For a spanned
		/// cell the Tag sits on the span's base cell, so that cell is used when there is one.
		/// </summary>
		private void grid_CellMouseDown(object sender, DataGridViewCellMouseEventArgs e)
		{
			if (Seq.PlanIsReadOnly) return;
			if(e.Button!= MouseButtons.Left)
			{
				return;
			}
			var action = (grid[e].GetSpanBaseCell() ?? grid[e]).Tag as Action;
			action?.Invoke();
		}
	}
}
