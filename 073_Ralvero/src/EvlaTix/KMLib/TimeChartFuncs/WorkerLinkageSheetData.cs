/*
 * Describes a per-machine operator sheet in the time-chart Excel export whose layout lives
 * entirely in its header. HeaderStrs and the data row are empty, CustomHeaderFuncEnabled is
 * overridden to true, and CreateCustomHeader draws the header. Row 1 carries the machine title.
 * Rows 2 and 3 are split into three-column blocks: one per link area, or, when the object is built
 * from a machine alone, a single operator block placed after any blocks already on the sheet.
 */
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib.WorkerDataLinkages;
using GalleVio;

namespace EvlaTix.KMLib.TimeChartFuncs
{
    public class WorkerLinkageSheetData : TimeChartExcelDataBase
    {
        /// <summary>
        /// Rows 1 to 3 hold headers, so data begins at row 4; FreezePanes at this row keeps those
        /// three rows in view when scrolling, with no columns frozen.
        /// </summary>
        public const int DataStartRow = 4;
        public override DateTime BeginDate { get; set; }
        public override DateTime EndDate { get; set; }
        public override int PathNo { get; set; }

        public override string SheetName => $"Operator_{McInfo.Name}";
        public override List<string> HeaderStrs => new List<string>();
        public override bool CustomHeaderFuncEnabled => true;

        public List<LinkAreaInfo> LinkAreaInfo { get; set; }
        public bool IsFanucData { get; set; }

        public override List<object> GetDataWriteData()
        {
            return new List<object>
            {
            };
        }

        /// <summary>
        /// Excelシートの中から作業者動向の項目を検索して列番号を返す
        /// </summary>
        public static int SearchFanucOpeDataClm(ExcelWorksheet sheet)
        {
            // Walks row 2 in steps of three, the width of each block, and returns the first block
            // start whose cell is null or empty; with blocks at columns 1 and 4 it returns 7, and
            // on a blank row it returns 1.
            var clm = 1;
            while (true)
            {
                var val = sheet.GetValue(2, clm);
                if (val == null || val.ToString().IsNullOrEmpty())
                {
                    break;
                }
                clm += 3;
            }
            return clm;
        }

        public override void CreateCustomHeader(ExcelWorksheet sheet)
        {
            //設備名称
            sheet.WriteCell(1, 1, string.Format(ResStr(1), ((MachineInfoKey)McInfo).ToDisplayString()), false);
            sheet.Cells[1, 1, 1, 4].Merge = true;

            if (IsFanucData)
            {
                int clm = SearchFanucOpeDataClm(sheet);
                //中項目ヘッダー
                sheet.WriteCell(2, clm, string.Format(ResStr(5)), false);
                // Merges the middle header over the three columns that the sub-headers below fill.
                sheet.Cells[2, clm, 2, clm + 2].Merge = true;

                //小項目ヘッダー
                sheet.WriteRange(3, clm, new object[,] { { ResStr(2), ResStr(3), ResStr(4) } });
            }
            else
            {
                for (int index = 0; index < LinkAreaInfo.Count; ++index)
                {
                    var areaInfo = LinkAreaInfo[index];
                    // Area 0 starts at column 1, area 1 at column 4, area 2 at column 7.
                    int clm = 1 + index * 3;
                    //中項目ヘッダー
                    sheet.WriteCell(2, clm, $"{areaInfo.Name}({areaInfo.WorkType.GetGraphName()})", false);
                    sheet.Cells[2, clm, 2, clm + 2].Merge = true;

                    //小項目ヘッダー
                    sheet.WriteRange(3, clm, new object[,] { { ResStr(2), ResStr(3), ResStr(4) } });
                }
            }

            //書式設定
            sheet.Row(1).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Left;
            sheet.Row(2).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center;
            sheet.Row(3).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center;

            sheet.View.FreezePanes(DataStartRow, 1);
        }

        public WorkerLinkageSheetData(List<LinkAreaInfo> linkAreaInfo, MachineInfo info)
        {
            // Sorts into a new list by graph order number, then AreaId, so the caller's list keeps
            // its order and the blocks appear in this sorted order.
            LinkAreaInfo = linkAreaInfo.OrderBy(x => x.WorkType.GetGraphOrderNo()).ThenBy(x => x.AreaId).ToList();
            McInfo = info;
        }
        /// <summary>
        /// This constructor leaves LinkAreaInfo null, and CreateCustomHeader takes the IsFanucData
        /// branch, which never reads it.
        /// </summary>
        public WorkerLinkageSheetData(MachineInfo info)
        {
            McInfo = info;
            IsFanucData = true;
        }

        public MachineInfo McInfo { get; set; }
        static string ResStr(int no)
        {
            return App.ResStr.Get(nameof(WorkerLinkageSheetData), no);
        }
    }
}
