using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb.SearchConditions;
using Xunit;

namespace Ralvero.Valvario.KMC.Tests
{
    /// <summary>The history searches against the stand-in server's sample rows (SampleData's alarms.csv, process_ends.csv, …).</summary>
    public partial class WebServiceTests
    {
        WebService LoginAsAdmin()
        {
            var ws = new WebService();
            ws.Init("admin", "admin123", Address);
            return ws;
        }

        [Fact]
        public void SearchDwhAlarm_returns_the_alarms_of_the_picked_machines_within_the_range()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new AlarmSearchCondition
                {
                    FromDate = new DateTime(2026, 11, 1),
                    ToDate = new DateTime(2026, 11, 12),
                    McIdFilterEnabled = true,
                    SelectedMcIdList = new List<string> { "mc-001", "mc-003" },
                    Acending = true,
                };
                var found = ws.SearchDwhAlarm(cond).ResultList;
                // mc-002's alarm is of a machine not picked, mc-001's of December outside the range.
                Assert.Equal(new[] { "1001", "E662", "2005" }, found.Select(x => x.AlarmNo));
                Assert.Equal(new DateTime(2026, 11, 8, 13, 1, 0), found[1].AlarmEndDate);
                // The machine's own fields come from machines.csv.
                Assert.Equal("Welder 1", found[1].EquipmentName);
                Assert.Equal("Line W", found[1].LineName);
            }
        }

        [Fact]
        public void SearchDwhProcessEnd_without_a_machine_filter_returns_the_users_machines_only()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new ProcessEndSearchCondition
                {
                    FromDate = new DateTime(2026, 11, 1),
                    ToDate = new DateTime(2026, 11, 30),
                    SortColumn = "EndDate",
                    Acending = true,
                };
                var found = ws.SearchDwhProcessEnd(cond).ResultList;
                // mc-101's process end is another company's; mc-001's of December is outside the range.
                Assert.Equal(new[] { "W-1001", "W-3001", "W-1002", "W-2001" }, found.Select(x => x.WorkId));
                Assert.Equal(720, found[3].CycleTime);
            }
        }

        [Fact]
        public void A_filter_the_condition_turns_on_narrows_the_rows_also_under_the_records_own_name()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new ProcessEndSearchCondition
                {
                    FromDate = new DateTime(2026, 11, 1),
                    ToDate = new DateTime(2026, 12, 31),
                    Acending = true,
                    // MainProgram filters the records' MainPrgNo.
                    MainProgramFilterEnabled = true,
                    SelectedMainProgramList = new List<string> { "O1000", "J100" },
                    // A list whose filter is off is not applied.
                    SelectedWorkIdList = new List<string> { "W-1001" },
                };
                Assert.Equal(new[] { "W-1001", "W-3001", "W-1003" }, ws.SearchDwhProcessEnd(cond).ResultList.Select(x => x.WorkId));
            }
        }

        [Fact]
        public void Limit_and_offset_page_the_sorted_rows()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new ProcessStartSearchCondition
                {
                    FromDate = new DateTime(2026, 11, 1),
                    ToDate = new DateTime(2026, 12, 31),
                    SortColumn = "StartDate",
                    Acending = false,
                };
                // Newest first: W-1003, W-2001, W-1002, W-3001, W-1001; the second page of two.
                Assert.Equal(new[] { "W-1002", "W-3001" }, ws.SearchDwhProcessStart(cond, 2, 2).ResultList.Select(x => x.WorkId));
            }
        }

        [Fact]
        public void A_range_filter_keeps_the_rows_whose_value_lies_within_it()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new CuttingConditionSearchCondition
                {
                    FromDate = new DateTime(2026, 11, 1),
                    ToDate = new DateTime(2026, 11, 30),
                    SortColumn = "ToolDiameter",
                    Acending = true,
                    ToolDiameterFilterEnabled = true,
                    ToolDiameterFrom = 5,
                    ToolDiameterTo = 20,
                };
                // mc-002's face mill (50 mm) is outside the diameter range.
                Assert.Equal(new[] { "T-5", "T-3" }, ws.SearchDwhCuttingCondition3(cond).ResultList.Select(x => x.ToolId));
            }
        }

        [Fact]
        public void The_anonymous_cutting_condition_search_shows_every_companys_rows_without_the_machine()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new AnonymousCuttingConditionSearchCondition
                {
                    FromDate = new DateTime(2026, 11, 1),
                    ToDate = new DateTime(2026, 11, 30),
                    SortColumn = "ProcessBeginDate",
                    Acending = true,
                };
                var found = ws.SearchDwhAnonymousCuttingCondition(cond, 100, 0).ResultList;
                // T-91 is Other Tools' press.
                Assert.Equal(new[] { "T-3", "T-91", "T-25" }, found.Select(x => x.ToolId));
                Assert.All(found, x => Assert.Equal("", x.McId + x.Company + x.EquipmentName + x.WorkPartsName));
            }
        }

        [Fact]
        public void SearchDwhPhoto_filters_by_the_photos_date_with_its_offset()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new PhotoSearchCondition { FromDate = new DateTime(2026, 11, 1), ToDate = new DateTime(2026, 11, 30), Acending = true };
                Assert.Equal(new[] { "PH-1", "PH-2" }, ws.SearchDwhPhoto(cond).ResultList.Select(x => x.Id));
            }
        }

        [Fact]
        public void The_3D_data_lookups_match_part_numbers_ignoring_case_and_give_the_users_machines_only()
        {
            using (var ws = LoginAsAdmin())
            {
                Assert.Equal(new[] { "P-10" }, ws.Get3DPartsDataListByPartsNums(new List<string> { "p-10", "P-20" }).Select(x => x.PartsNum));
                // mc-101 is another company's machine; mc-004 has no 3D data.
                Assert.Equal(new[] { "MC-1.stl" }, ws.ReadMachine3DDatas(new List<string> { "mc-001", "mc-004", "mc-101" }).Select(x => x.FileName));
            }
        }

        [Fact]
        public void UpdateCraneInspection_keeps_the_edited_inspection_for_the_next_search()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new GalleVio.AzureDb.CraneInspectionSearchCondition { FromDate = new DateTime(2026, 11, 1), ToDate = new DateTime(2026, 11, 30), SortColumn = "InspectionDate", Acending = true };
                var inspection = ws.SearchCraneInspection(cond, 100, 0).ResultList.Single(x => x.Id == "CI-2");
                inspection.Inspector = "Tanaka, K. \"lead\"";
                inspection.DetailsByte = new byte[] { 1, 2, 3 };
                ws.UpdateCraneInspection(inspection);

                var found = ws.SearchCraneInspection(cond, 100, 0).ResultList;
                Assert.Equal(new[] { "CI-1", "CI-2" }, found.Select(x => x.Id));
                Assert.Equal("Tanaka, K. \"lead\"", found[1].Inspector);
                Assert.Equal(new byte[] { 1, 2, 3 }, found[1].DetailsByte);
            }
        }

        [Fact]
        public void SearchDwhMeasStartEnd_returns_the_rows_of_the_conditions_message_type()
        {
            using (var ws = LoginAsAdmin())
            {
                var cond = new MeasStartEndSearchCondition(GalleVio.AzureDb.MessageType.McPowerOnOff) { FromDate = new DateTime(2026, 11, 1), ToDate = new DateTime(2026, 11, 30) };
                // The measuring starts and ends of the same days are left out.
                Assert.Equal(new[] { new DateTime(2026, 11, 2, 7, 45, 0) }, ws.SearchDwhMeasStartEnd(cond).ResultList.Select(x => x.StartDate));
            }
        }
    }
}
