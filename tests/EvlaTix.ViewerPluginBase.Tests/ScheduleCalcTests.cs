using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMVL.CalcSchedules;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using Xunit;

namespace EvlaTix.ViewerPluginBase.Tests
{
    /// <summary>KMVL's schedule forecast: the machine's usual cycle and stop times repeated over the chart</summary>
    public class ScheduleCalcTests
    {
        /// <summary>The forecasting screen as a plug-in's sequence hands it on: one machine, its recorded ends and stops</summary>
        class Screen : IScheduleCalcSeq
        {
            public List<MachineInfo> SelectedMcs { get; } = new List<MachineInfo> { new MachineInfo { McId = "mc-1" } };
            public List<MachineInfo> GetTargetMcs() => SelectedMcs;
            public List<McStateDetail> CurrentMcState { get; } = new List<McStateDetail> { new McStateDetail { McId = "mc-1" } };
            public List<ProcessEnd> Ends { get; } = new List<ProcessEnd>();
            public double StopMin { get; set; } = 5;
            public List<AggregateProcessStop> SearchAggregateProcessStop(SearchAggProcessStopArgs args) => new List<AggregateProcessStop>
            {
                new AggregateProcessStop { McId = "mc-1", PrevMainPrgNo = "O0001", NextMainPrgNo = "O0001", StopTimeMedian = StopMin },
                new AggregateProcessStop { McId = "mc-1", PrevMainPrgNo = "", NextMainPrgNo = "O0001", StopTimeMedian = 120 },
            };
            public SearchResult<IProcessEnd> SearchDwhProcessEnd(IProcessEndSearchCondition condition, int limit, int offset)
                => new SearchResult<IProcessEnd>(Ends.Where(x => condition.SelectedMcIdList.Contains(x.McId)));
            public double ChartMinHour => 1;
            public double ChartMaxHour => 2;
        }

        static ProcessEnd End(DateTime end, string parts, string process, double cycleMin)
            => new ProcessEnd { McId = "mc-1", EndDate = end, WorkPartsNo = parts, ProcessName = process, MainPrgNo = "O0001", CycleTime = cycleMin };

        [Fact]
        public void The_most_made_process_repeats_with_its_median_cycle_and_the_stops_between_two_processes()
        {
            var screen = new Screen();
            var last = DateTime.Now.AddMinutes(-30);
            screen.Ends.AddRange(new[]
            {
                End(last, "P-1", "OP10", 10), End(last.AddHours(-1), "P-1", "OP10", 12), End(last.AddHours(-2), "P-1", "OP10", 10),
                End(last.AddHours(-3), "P-2", "OP20", 40),
            });
            var data = new ScheduleDbData(screen);
            data.UpdateData(true);

            var slots = data.CalcSchedule("mc-1");

            Assert.True(slots.Count > 5);
            Assert.All(slots, x => Assert.Equal(("P-1", "OP10", 10d), (x.PartsNo, x.ProcessName, (x.ProcessEnd - x.ProcessStart).TotalMinutes)));
            // A stop of 5 minutes (the median of the stops between two processes) separates the slots
            Assert.All(slots.Skip(1).Zip(slots, (b, a) => (b.ProcessStart - a.ProcessEnd).TotalMinutes), x => Assert.Equal(5, x, 6));
            Assert.True(slots.Last().ProcessEnd > DateTime.Now.AddHours(2));
        }

        [Fact]
        public void Ends_without_a_cycle_time_and_stops_of_no_length_give_no_slots_and_do_not_hang()
        {
            var screen = new Screen { StopMin = 0 };
            screen.Ends.Add(End(DateTime.Now.AddMinutes(-30), "P-1", "OP10", 0));
            var data = new ScheduleDbData(screen);
            data.UpdateData(true);

            var calc = System.Threading.Tasks.Task.Run(() => data.CalcSchedule("mc-1"));

            Assert.True(calc.Wait(10000));
            Assert.Empty(calc.Result);
        }
    }
}
