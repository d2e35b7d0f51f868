using System.Collections.Generic;
using EvlaTix.KMLib.TimeChartFuncs;
using EvlaTix.KMLib.WorkerDataLinkages;
using OfficeOpenXml;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class WorkerLinkageSheetTests
    {
        [Fact]
        public void The_worker_linkage_sheet_heads_three_columns_per_area_in_graph_order_and_puts_the_operation_history_after_them()
        {
            var mc = new MachineInfo { McId = "mc-1", Name = "MC-1", Company = "ACME" };
            var areas = new List<LinkAreaInfo>
            {
                new LinkAreaInfo { AreaId = "a2", Name = "Aisle", WorkType = AreaWorkType.Outside },
                new LinkAreaInfo { AreaId = "a1", Name = "Front", WorkType = AreaWorkType.Inside },
            };
            using (var pack = new ExcelPackage())
            {
                var data = new WorkerLinkageSheetData(areas, mc);
                var sheet = pack.Workbook.Worksheets.Add(data.SheetName);
                data.CreateCustomHeader(sheet);
                Assert.Equal("Operator_MC-1", sheet.Name);
                Assert.Equal($"Front({AreaWorkType.Inside.GetGraphName()})", sheet.Cells[2, 1].Text);
                Assert.Equal($"Aisle({AreaWorkType.Outside.GetGraphName()})", sheet.Cells[2, 4].Text);
                Assert.NotEqual(sheet.Cells[2, 1].Text, sheet.Cells[2, 4].Text);
                Assert.NotEqual("", sheet.Cells[3, 6].Text);

                new WorkerLinkageSheetData(mc).CreateCustomHeader(sheet);
                Assert.Equal(7, WorkerLinkageSheetData.SearchFanucOpeDataClm(sheet) - 3);
            }
        }
    }
}
