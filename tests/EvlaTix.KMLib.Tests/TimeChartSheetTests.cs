using System;
using System.Linq;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.TimeChartFuncs;
using GalleVio;
using Ralvero.Common;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class TimeChartSheetTests
    {
        [Fact]
        public void The_process_sheet_writes_one_time_column_per_program_state_under_its_header_and_sums_them_as_the_cycle_time()
        {
            var saved = ResString.Language;
            ResString.Language = "EN";
            try
            {
                var data = new ProcessSheetData
                {
                    BeginDate = new DateTime(2026, 12, 1, 8, 0, 0),
                    MainPgInfo = new McPrgInfo { Name = "O1000", PartCode = "P-1" },
                    MachineInfo = new MachineInfoKey { McId = "mc-1", Name = "MC-1", FocusType = "Lathe" },
                    PathNo = 1,
                };
                data.OperationTimes[OperationType.Cut] += 12.5;
                data.OperationTimes[OperationType.Pause] += 2.0;

                var headers = data.HeaderStrs;
                var row = data.GetDataWriteData();
                Assert.False(data.OperationTimes.ContainsKey(OperationType.Warm));
                Assert.Equal(headers.Count, row.Count);
                Assert.Equal(14.5, row[5]);
                Assert.Equal("Lathe", row[17]);
                Assert.Equal(2, row[19]);
                var cut = headers.IndexOf($"{OperationType.Cut.Name()} (min)");
                var pause = headers.IndexOf($"{OperationType.Pause.Name()} (min)");
                Assert.Equal("Cut (min)", headers[cut]);
                Assert.Equal(12.5, row[cut]);
                Assert.Equal(2.0, row[pause]);

                var status = new OperatingStatusSheetData
                {
                    BeginDate = new DateTime(2026, 12, 1, 10, 0, 0),
                    EndDate = new DateTime(2026, 12, 1, 10, 1, 30),
                    OperationType = OperationType.Stop,
                };
                var statusRow = status.GetDataWriteData();
                Assert.Equal(status.HeaderStrs.Count, statusRow.Count);
                Assert.Equal(1.5, statusRow[5]);
                Assert.Equal("Stop", statusRow.Last());
            }
            finally
            {
                ResString.Language = saved;
            }
        }
    }
}
