/*
 * Exports graph data to an xlsx file. It asks for a file name, then, inside a progress dialog,
 * writes a rate table and a line chart to the first worksheet. WriteRateData must run before
 * WriteGraph, because it sets DataEndIndex, which the chart uses for its series ranges and its
 * position. OutPutExcel stores the inputs in properties that the other methods read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.FactoryComparisonFuncs;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.FactoryComparison;
using OfficeOpenXml;
using OfficeOpenXml.Drawing.Chart;
using System.Drawing;
using System.Windows.Forms;
using String = System.String;

namespace EvlaTix.OperatingRateHistoryPlugin
{
	internal class OperationRateExcel
	{
		private GraphDatas TargetDatas { get; set; }

		private RateSearchCondition TargetSearchCondition { get; set; }

		private RateAggregateType AggType { get; set; }

		/// <summary>
		/// X is the number of cells in a data row (label columns plus periods); Y is the number of
		/// data rows.
		/// </summary>
		private Point DataEndIndex { get; set; } = new Point(0, 0);

		/// <summary>
		/// Data rows start one row below the header row, at row 2.
		/// </summary>
		private int HeaderOffset = 1;

		public void OutPutExcel(Control owner, GraphDatas graphData, RateSearchCondition condition, string path)
		{
			TargetDatas = graphData;
			TargetSearchCondition = condition;
			AggType = condition.RateAggregateType;
			// A cancelled dialog returns here, with no export and no toast.
			var fileName = KmSaveFileDialog.ShowAndOpen(owner, "xlsx", path);
			if (fileName.IsNullOrEmpty())
			{
				return;
			}
			// If Progress reports failure, Program.ThrowException is called and the toast is
			// skipped.
			if (false == Skin.Progress(ResStr(1), () =>
			{
				return ExcelEPPlus.Write(fileName, wb =>
				{
					WriteRateData(wb);
					WriteGraph(wb);
				});
			}))
			{
				Program.ThrowException();
			}

			Toast.Show(ResStr(2));
		}

		private void WriteGraph(ExcelWorkbook wb)
		{
			ExcelWorksheet sheet = wb.Worksheets.First();
			string name;
			ExcelChart chart = sheet.Drawings.AddChart(name = "graph1", eChartType.LineMarkers);
			// This is the first rate column after the group label columns; with SectionCount 3,
			// the series span columns 4 to DataEndIndex.X.
			int col = TargetSearchCondition.GroupType.SectionCount() + 1;
			// The header cells of the period columns serve as the category labels for every
			// series.
			ExcelRange yAxis = sheet.Cells[1, col, 1, DataEndIndex.X];
			for (var i = 1; i <= TargetDatas.Count; i++)
			{
				var item = TargetDatas[i - 1];
				// Row i + 1 is the row where WriteRateData wrote group i - 1.
				var serieses = chart.Series.Add(sheet.Cells[i + HeaderOffset, col, i + HeaderOffset, DataEndIndex.X], yAxis);
				serieses.Header = item.Key.DisplayStrList(TargetSearchCondition.GroupType).JoinStr(" ");
			}
			chart.YAxis.Title.Text = ResStr(4);
			// The zero-based row Y + 1 is the first row below the header and the Y data rows.
			chart.SetPosition(DataEndIndex.Y + 1, 0, 0, 0);
			var d = sheet.Dimension;
			// The width allows 100 pixels per used column, and the height is fixed at 600.
			chart.SetSize(d.Columns * 100, 600);
		}

		private void WriteRateData(ExcelWorkbook wb)
		{
			ExcelWorksheet sheet = wb.Worksheets.First();
			var headers = HeaderStrs();
			for (var i = 0; i < headers.Count; i++)
			{
				sheet.Cells[1, 1 + i].Value = headers[i];
			}
			var datas = new List<List<object>>();
			foreach (var item in TargetDatas)
			{
				List<object> data = new List<object>();
				datas.Add(data);
				data.AddRange(item.Key.DisplayStrList(TargetSearchCondition.GroupType));
				// Rates are scaled by 100 to percentages and emitted in date order, which matches
				// the header dates because every group is built from the same date list.
				data.AddRange(item.Value.Values.Select(x => x.GetRunningRate(TargetSearchCondition.PowerOnOnly) * 100).Cast<object>());
			}

			// The width is taken from the first row only.
			DataEndIndex = new Point(datas.First().Count, datas.Count);
			for (var i = 1; i <= datas.Count; i++)
			{
				var data = datas[i - 1];
				for (var j = 0; j < data.Count; j++)
				{
					sheet.Cells[1 + i, 1 + j].Value = data[j];
				}
			}
			sheet.Cells.AutoFitColumns();
		}

		private List<String> HeaderStrs()
		{
			List<string> header = new List<string>();
			Func<IEnumerable<string>> getHeader = () =>
			{
				GroupType groupType = TargetSearchCondition.GroupType;
				List<String> headerInner = new List<string>();
				// The label headers accumulate by depth: Factory gives three, Building four, Line
				// five, and any other group type six.
				headerInner.Add(ResStr(5));
				headerInner.Add(ResStr(6));
				headerInner.Add(ResStr(7));
				if (groupType.Equals(GroupType.Factory))
				{
					return headerInner;
				}
				headerInner.Add(ResStr(8));
				if (groupType.Equals(GroupType.Building))
				{
					return headerInner;
				}
				headerInner.Add(ResStr(9));
				if (groupType.Equals(GroupType.Line))
				{
					return headerInner;
				}
				headerInner.Add(ResStr(10));
				return headerInner;
			};

			header.AddRange(getHeader());

			// Period headers come from the first group's dates, formatted as year-month or year
			// depending on AggType.
			List<DateTime> keys = TargetDatas.FirstOrDefault().Value.Keys.ToList();
			header.AddRange(keys.Select(x =>
			{
				if (AggType.Equals(RateAggregateType.Month))
				{
					return x.ToYYYYMM();
				}
				return x.ToYYYY();
			}));

			return header;
		}

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("OperationRateExcel", no);
		}
	}
}
