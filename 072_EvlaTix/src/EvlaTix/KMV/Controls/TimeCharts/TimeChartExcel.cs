/*
 * Exports time chart data to Excel by filling a copy of a template workbook through
 * ExcelEPPlus.Write. The first sheet gets the status text in row 1. Then, for each label, it gets
 * a block of three columns holding start time, operation type name and duration in minutes, with
 * one row per operation. An added sheet named alarm gets, for each visible graph, a three-column
 * block of alarm messages with start and end timestamps. labels and dataList are read by the same
 * index, and infoMcErrors must hold every visible graph's machine ID.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.TimeChartFuncs;
using OfficeOpenXml;

namespace EvlaTix.KMV.Controls.TimeCharts
{
	public static class TimeChartExcel
	{
		/// <summary>
		/// 	テンプレートExcelファイルのパス。
		/// </summary>
		private const string ModelXlsPath = "GraphOutPutList.xlsx";
		/// <summary>
		/// 	検索条件 〜日付の表示の出力を開始するExcel行番号。
		/// </summary>
		private const int StartRowNum = 3;
		/// <summary>
		/// 	アラームシート表を書き出す開始行番号。
		/// </summary>
		private const int StartAlarmRowNum = 3;

		internal static bool WriteWorkBook(
			string fileFullPath,
			List<string> labels,
			List<IEnumerable<Operation>> dataList,
			string status,
			List<GraphIndexInfo> visibleInfos,
			Dictionary<string, McAlarms> infoMcErrors
		)
		{
			// The template path is built from Program.ExeResourcesPath and the fixed file name,
			// and the lambda fills the workbook that Write opens from it.
			return ExcelEPPlus.Write(fileFullPath, Program.ExeResourcesPath + @"\" + ModelXlsPath, wb =>
			{
				var ws = wb.Worksheets.First();
				ws.WriteCell(1, 1, status);

				ws.WriteCell(3, 1, ResStr(6));//ノード

				//時間
				foreach (int i in labels.Indexes().ToList())
				{
					// Each label takes three columns, so the label at index 2 gets c = 6 and
					// writes to columns 7, 8 and 9.
					int c = i * 3;
					ws.WriteCell(3, c + 1, labels[i]);
					ws.WriteCell(4, c + 1, ResStr(7));//開始刻み
					ws.WriteCell(4, c + 1 + 1, ResStr(8));//工況
					ws.WriteCell(4, c + 1 + 2, ResStr(9));//時間

					var oplist = dataList[i].ToList();
					for (int j = 0; j < oplist.Count; j++)
					{
						// Data rows start at StartRowNum + 2 = 5, below the label row 3 and the
						// header row 4.
						int r = StartRowNum + 2 + j;
						ws.WriteCell(r, c + 1, oplist[j].BeginDate.ToHHMMSS());
						ws.WriteCell(r, c + 1 + 1, oplist[j].Type.Name());
						// Duration is written as total minutes, as a fractional number.
						ws.WriteCell(r, c + 1 + 2, oplist[j].Span().TotalMinutes);
					}
				}

				WriteAlarmSheet(visibleInfos, infoMcErrors, wb);
			});
		}

		private static string ResStr(int no)
		{
			return Program.ResStr.Get("TimeChartView", no);
		}

		/// <summary>
		/// 	アラームシートを作成します。
		/// </summary>
		/// <param name = "visibleInfos">可視状態のグラフ情報。</param>
		/// <param name = "infoMcErrors">機械情報のキーをキーとして登録した、稼働情報の辞書。</param>
		/// <param name = "wb">ワークブック。</param>
		private static void WriteAlarmSheet(List<GraphIndexInfo> visibleInfos, Dictionary<string, McAlarms> infoMcErrors, ExcelWorkbook wb)
		{
			var ws = wb.Worksheets.Add("alarm");	// シート名「アラーム」
			int maxR = 0;
			int c = 0;	// 書き込み基準になるセル列番号。
			foreach (int j in visibleInfos.Indexes().ToList())
			{
				var info = visibleInfos[j];

				// Despite its name, r is a column offset, so the graph at position 1 writes to
				// columns 4 to 6.
				int r = c * 3;	// 書き込み基準のセル列番号を算出。
				// Row 1 holds the date and the path index shifted to start at 1.
				ws.WriteCell(StartAlarmRowNum - 2, r + 1, $"{info.Date.ToYYMMDD()}{StringMixIn.FormatStr(ResStr(35),info.PathIndex+1)}");
				ws.WriteCell(StartAlarmRowNum - 1, r + 1, ResStr(2));	// タイトル
				ws.WriteCell(StartAlarmRowNum - 1, r + 2, ResStr(12));
				ws.WriteCell(StartAlarmRowNum - 1, r + 3, ResStr(13));

				// The dictionary indexer throws KeyNotFoundException when a visible graph's
				// machine ID is missing.
				var eis = infoMcErrors[info.McInfo.McId];
				// Alarms are taken from info.Date up to the next day for the graph's path, then
				// combined through McAlarms.Join.
				var errors = McAlarms
					.Join(eis.GetErrors(info.Date, info.Date.AddDays(1), info.PathIndex));
				foreach (int i in errors.Indexes())
				{
					int n = StartAlarmRowNum + i;	//アラームの個数の行番号
					ws.WriteCell(n, r + 1, errors[i].AlmMsgs.JoinStr("\n"));	//アラームの表示名
					ws.WriteCell(n, r + 2, errors[i].BeginDate.ToYYMMDD_HHMMSSFFF());
					ws.WriteCell(n, r + 3, errors[i].EndDate.ToYYMMDD_HHMMSSFFF());

					// maxR keeps the largest alarm index over all graphs, so the wrapping below
					// reaches every row that any block used.
					if (maxR < i)
					{
						maxR = i;
					}
				}
				ws.Column(r + 1).AutoFit();
				ws.Column(r + 2).AutoFit();
				ws.Column(r + 3).AutoFit();
				c++;
			}

			// maxR starts at 0, so row StartAlarmRowNum is wrapped even when no graph has alarms.
			for (int i = 0; i <= maxR; i++)
			{
				ws.Row(StartAlarmRowNum + i).Style.WrapText = true;
			}
		}
	}
}
