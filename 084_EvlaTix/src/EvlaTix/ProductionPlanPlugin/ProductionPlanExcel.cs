/*
 * Imports and exports a machine's production plans through an Excel workbook based on a
 * macro-enabled template. Read lets the user pick a file and locates cells through
 * PlanExcelCellReferences. It takes the date span from the day header row and the number of plans
 * from the plan ID column, then rebuilds the list's daily sums and plan items. Write does the
 * reverse into a copy of the template and adds machine details and a process lookup list. Each
 * plan occupies PlanRowCount rows, and each date is a column offset from the first day.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ProductionPlans;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ProductionPlanPlugin
{
	class ProductionPlanExcel
	{
		public ProductionPlanList Read(IWin32Window owner)
		{
			// The default file name is only the starting point for the dialog; cancelling returns
			// null and leaves no list.
			var file = Program.Viewer.DocPath.ToDir().GetFile($"temp.{Extension}");
			file = file.SelectReadFile(owner, Extensions, true);
			if (file == null)
			{
				return null;
			}
			var plans = new ProductionPlanList();
			Skin.Progress(ResStr(1), () =>
			{
				ExcelEPPlus.Read(file.FullName, book =>
				{
					var refs = new PlanExcelCellReferences(book);
					plans.Config.McId = refs.McId.Cell.GetValue("");
					plans.Sum.Comment = refs.SumComment.Cell.GetValue("");
					// The first day header is stored as an OLE Automation date number; an empty
					// cell reads as 0.0, which is mapped to a default date and aborts the import.
					var firstDayOADate = refs.DaySumDate.Cell.GetValue(0.0);
					plans.Config.DateMin = firstDayOADate == 0.0 ? default(DateTime) : DateTime.FromOADate(firstDayOADate);
					if (plans.Config.DateMin.IsDefault())
					{
						Program.ThrowException(ResStr(2));
					}
					// The span ends before the first blank header. For example, if columns 0 to 29
					// are filled and column 30 is blank, DateMax becomes DateMin plus 29 days. If
					// none of the 100 columns is blank, DateMax is not set here.
					foreach (var index in Enumerable.Range(0, MaxDatCount))
					{
						if (refs.DaySumDate.Cell.Offset(0, index).GetValue("").IsNullOrWhiteSpace())
						{
							plans.Config.DateMax = plans.Config.DateMin + IntMixIn.Day(index - 1);
							break;
						}
					}

					plans.Sums.Clear();
					// Each sum's comment comes from the column at the same position the date has
					// in GetDates.
					foreach (var (date, index) in plans.Config.GetDates().AndIndex())
					{
						plans.AddSum(date).Comment = refs.DaySumComment.Cell.Offset(0, index).GetValue("");
					}

					int MaxPlan = 0;
					// Plans are stacked PlanRowCount rows apart, so the plan at index 3 starts 21
					// rows below the first PlanId cell. The first blank ID ends the count, which
					// means a gap hides every plan below it; the count is capped at MaxPlanCount.
					foreach (var index in Enumerable.Range(0, MaxPlanCount))
					{
						if (refs.PlanId.Cell.Offset(PlanRowCount * index, 0).GetValue("").IsNullOrWhiteSpace())
						{
							break;
						}
						MaxPlan = index + 1;
					}

					plans.Items.Clear();
					foreach (var index in Enumerable.Range(0, MaxPlan))
					{
						ReadForPlan(plans, index, refs);
					}
				}).IfFalseThenException();
			});
			Toast.Show(ResStr(3));
			return plans;
		}

		/// <summary>
		/// Builds one plan from its row block, using the date columns already fixed in
		/// plans.Config, and appends it to plans.Items.
		/// </summary>
		private void ReadForPlan(ProductionPlanList plans, int planIndex, PlanExcelCellReferences refs)
		{
			var plan = new ProductionPlan();
			var offsetRow = PlanRowCount * planIndex;

			plan.Id = refs.PlanId.Cell.Offset(offsetRow, 0).GetValue("");
			plan.OrderNo = refs.OrderNo.Cell.Offset(offsetRow, 0).GetValue("");
			plan.Client = refs.Client.Cell.Offset(offsetRow, 0).GetValue("");
			plan.PartsName = refs.PartsName.Cell.Offset(offsetRow, 0).GetValue("");
			plan.PartsNo = refs.PartsNo.Cell.Offset(offsetRow, 0).GetValue("");
			plan.ProcessName = refs.ProcessName.Cell.Offset(offsetRow, 0).GetValue("");
			plan.IntensityMode = refs.IntensityMode.Cell.Offset(offsetRow, 0).GetValue("");
			plan.Sum.PlanCount = refs.TotalPlanCount.Cell.Offset(offsetRow, 0).GetValue(0);
			plan.DeliveryDate = refs.DeliveryDate.Cell.Offset(offsetRow, 0).GetValue(DateTime.MinValue);
			plan.FinishDate = refs.FinishDate.Cell.Offset(offsetRow, 0).GetValue(DateTime.MinValue);
			plan.ArrivalDate = refs.ArrivalDate.Cell.Offset(offsetRow, 0).GetValue(DateTime.MinValue);
			plan.StartDate = refs.StartDate.Cell.Offset(offsetRow, 0).GetValue(DateTime.MinValue);
			// An expiration cell holding a formula marks the date as automatic, and its computed
			// value is then not imported.
			plan.AutoExpirationDate = refs.ExpirationDate.Cell.Offset(offsetRow, 0).Formula.IsNullOrWhiteSpace().Not();
			if (plan.AutoExpirationDate.Not())
			{
				plan.ExpirationDate = refs.ExpirationDate.Cell.Offset(offsetRow, 0).GetValue(DateTime.MinValue);
			}
			plan.AutoProcessMinuteStr = refs.AutoProcessMinute.Cell.Offset(offsetRow, 0).GetValue("");
			plan.StopInPrgMinuteStr = refs.StopInPrgMinute.Cell.Offset(offsetRow, 0).GetValue("");
			plan.FirstSetupMinute = refs.FirstSetupMinute.Cell.Offset(offsetRow, 0).GetValue(0.0);
			plan.LastSetupMinute = refs.LastSetupMinute.Cell.Offset(offsetRow, 0).GetValue(0.0);
			// The sheet stores the rate as a fraction and the plan stores it as a percent: 0.05
			// becomes 5.
			plan.SpareRate = refs.SpareRate.Cell.Offset(offsetRow, 0).GetValue(0.0) * 100;
			plan.Comment = refs.Comment.Cell.Offset(offsetRow, 0).GetValue("");
			plan.Sum.Comment = refs.PlanSumComment.Cell.Offset(offsetRow, 0).GetValue("");
			// One day entry is added for every configured date, even when its cells are empty, in
			// which case its counts read as 0.
			foreach (var (date, columnOffset) in plans.Config.GetDates().AndIndex())
			{
				var d = plan.Add(date);
				d.PlanCount = refs.DayPlanCount.Cell.Offset(offsetRow, columnOffset).GetValue(0);
				d.FinishCount = refs.DayFinishCount.Cell.Offset(offsetRow, columnOffset).GetValue(0);
				d.NgCount = refs.DayNgCount.Cell.Offset(offsetRow, columnOffset).GetValue(0);
				d.CorrectCount = refs.DayCorrectCount.Cell.Offset(offsetRow, columnOffset).GetValue(0);
				d.PlanMinute = refs.DayPlanMinute.Cell.Offset(offsetRow, columnOffset).GetValue(0.0);
				d.FinishMinute = refs.DayFinishMinute.Cell.Offset(offsetRow, columnOffset).GetValue(0.0);
				d.Comment = refs.DayComment.Cell.Offset(offsetRow, columnOffset).GetValue("");
			}
			plans.Items.Add(plan);
		}

		public void Write(Control owner, ProductionPlanList plans, MachineInfo mc, List<PipeProcessInfo> processInfos)
		{
			var file = Program.Viewer.DocPath.ToDir().GetFile($"{mc.Name}.{Extension}");
			// Cancelling the save dialog returns without writing anything.
			file = file.SelectWriteFileAndOpen(owner, Extension);
			if (file == null)
			{
				return;
			}
			Skin.Progress(ResStr(4), () =>
			{
				ExcelEPPlus.Write(file.FullName, TemplateFile.FullName, book =>
				{
					var refs = new PlanExcelCellReferences(book);
					refs.OutputDate.Cell.SetValue(DateTime.Now.ToYYYYMMDD(false));
					refs.McId.Cell.SetValue(mc.McId);
					refs.McName.Cell.SetValue(mc.Name);
					refs.McFullName.Cell.SetValue(mc.McStr("_"));
					refs.Language.Cell.SetValue(GetLanguageText());

					refs.SumComment.Cell.SetValue(plans.Sum.Comment);
					// The first day is written as an OLE Automation date number, which is the form
					// Read expects in this cell.
					refs.DaySumDate.Cell.SetValue(plans.Config.DateMin.ToOADate());
					foreach (var (date, index) in plans.Config.GetDates().AndIndex())
					{
						var sum = plans.GetSum(date);
						refs.DaySumComment.Cell.Offset(0, index).SetValue(sum.Comment);
					}
					// Clears a block 100 rows by MaxDatCount columns, starting DayCount columns
					// right of BeginDay. For example, with 30 days this starts at offset 30,
					// blanking the template columns past the last date.
					refs.BeginDay.Cell.Offset(0, plans.Config.DayCount, 100, MaxDatCount).SetValue(null);
					foreach (var (plan, index) in plans.Items.AndIndex())
					{
						WriteForPlan(plans, plan, index, refs);
					}
					// Process details go one per row, in list order, into the lookup columns.
					foreach (var (process, index) in processInfos.AndIndex())
					{
						refs.PartsNameList.Cell.Offset(index, 0).SetValue(process.PartsName);
						refs.PartsNoList.Cell.Offset(index, 0).SetValue(process.PartsNum);
						refs.ProcessNameList.Cell.Offset(index, 0).SetValue(process.ProcessName);
						refs.DisplayNameList.Cell.Offset(index, 0).SetValue(process.ProcessKey);
					}
				}).IfFalseThenException();
			});
			Toast.Show(ResStr(5));
		}

		private void WriteForPlan(ProductionPlanList plans, ProductionPlan plan, int planIndex, PlanExcelCellReferences refs)
		{
			var offsetRow = PlanRowCount * planIndex;

			refs.PlanId.Cell.Offset(offsetRow, 0).SetValue(plan.Id);
			refs.OrderNo.Cell.Offset(offsetRow, 0).SetValue(plan.OrderNo);
			refs.Client.Cell.Offset(offsetRow, 0).SetValue(plan.Client);
			refs.PartsName.Cell.Offset(offsetRow, 0).SetValue(plan.PartsName);
			refs.PartsNo.Cell.Offset(offsetRow, 0).SetValue(plan.PartsNo);
			refs.ProcessName.Cell.Offset(offsetRow, 0).SetValue(plan.ProcessName);
			refs.IntensityMode.Cell.Offset(offsetRow, 0).SetValue(plan.IntensityMode);
			// Dates are written as text through DateToStr, so an unset date leaves an empty cell.
			refs.DeliveryDate.Cell.Offset(offsetRow, 0).SetValue(DateToStr(plan.DeliveryDate));
			refs.FinishDate.Cell.Offset(offsetRow, 0).SetValue(DateToStr(plan.FinishDate));
			refs.ArrivalDate.Cell.Offset(offsetRow, 0).SetValue(DateToStr(plan.ArrivalDate));
			refs.StartDate.Cell.Offset(offsetRow, 0).SetValue(DateToStr(plan.StartDate));
			// An automatic expiration cell is left untouched so the template's formula remains.
			if (plan.AutoExpirationDate.Not())
			{
				refs.ExpirationDate.Cell.Offset(offsetRow, 0).SetValue(DateToStr(plan.ExpirationDate));
			}
			refs.AutoProcessMinute.Cell.Offset(offsetRow, 0).SetValue(plan.AutoProcessMinuteStr);
			refs.StopInPrgMinute.Cell.Offset(offsetRow, 0).SetValue(plan.StopInPrgMinuteStr);
			refs.FirstSetupMinute.Cell.Offset(offsetRow, 0).SetValue(plan.FirstSetupMinute);
			refs.LastSetupMinute.Cell.Offset(offsetRow, 0).SetValue(plan.LastSetupMinute);
			refs.SpareRate.Cell.Offset(offsetRow, 0).SetValue(plan.SpareRate / 100);
			refs.Comment.Cell.Offset(offsetRow, 0).SetValue(plan.Comment);
			refs.PlanSumComment.Cell.Offset(offsetRow, 0).SetValue(plan.Sum.Comment);
			foreach (var (date, columnOffset) in plans.Config.GetDates().AndIndex())
			{
				// Dates with no entry in the plan keep whatever the template holds in those
				// columns.
				var d = plan[date];
				if (d != null)
				{
					refs.DayPlanCount.Cell.Offset(offsetRow, columnOffset).SetValue(d.PlanCount);
					refs.DayFinishCount.Cell.Offset(offsetRow, columnOffset).SetValue(d.FinishCount);
					refs.DayNgCount.Cell.Offset(offsetRow, columnOffset).SetValue(d.NgCount);
					refs.DayCorrectCount.Cell.Offset(offsetRow, columnOffset).SetValue(d.CorrectCount);
					// Minutes are written from their string forms, converted back to numbers with
					// ToDbl.
					refs.DayPlanMinute.Cell.Offset(offsetRow, columnOffset).SetValue(d.PlanMinuteStr.ToDbl());
					refs.DayFinishMinute.Cell.Offset(offsetRow, columnOffset).SetValue(d.FinishMinuteStr.ToDbl());
					refs.DayComment.Cell.Offset(offsetRow, columnOffset).SetValue(d.Comment);
				}
			}
		}

		/// <summary>
		/// The template is looked up relative to the executable's folder, not the document's.
		/// </summary>
		public static FileInfo TemplateFile => Program.Viewer.ExePath.ToDir().GetFile(@"Resources\ProductionPlanTemplate.xlsm");

		/// <summary>
		/// Rows per plan block. Read and Write both use this stride, so changing it alters the
		/// layout in both directions.
		/// </summary>
		private int PlanRowCount => 7;

		/// <summary>
		/// Upper limit on date columns, used both when scanning headers and when clearing columns
		/// past the last date.
		/// </summary>
		private int MaxDatCount => 100;

		private int MaxPlanCount => 200;

		private string Extension => "xlsm";

		private string[] Extensions => new string[] { "xlsm", "xlsx" };

		/// <summary>
		/// A default date becomes an empty string rather than a formatted value, so no placeholder
		/// date appears in the sheet.
		/// </summary>
		private string DateToStr(DateTime date)
		{
			if (date.IsDefault().Not())
			{
				return date.ToYYYYMMDD(false);
			}
			return "";
		}

		/// <summary>
		/// The label written to the Language cell is chosen by ResString.Language: "JP" selects the
		/// Japanese label, and any other value gives English.
		/// </summary>
		private string GetLanguageText()
		{
			if (ResString.Language == "JP")
			{
				return "||日本語||".RemoveWPipe();
			}
			return "English";
		}

		/// <summary>
		/// Messages are looked up by this class's name and a number.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProductionPlanExcel), no);
	}
}
