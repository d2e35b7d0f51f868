using System.Collections.Generic;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;

namespace EvlaTix.KMVL.CalcSchedules
{
    /// <summary>What ScheduleDbData reads of the screen that forecasts the machines' schedules (the plug-ins' sequences implement it)</summary>
    public interface IScheduleCalcSeq
    {
        List<MachineInfo> SelectedMcs { get; }
        /// <summary>The machines to forecast</summary>
        List<MachineInfo> GetTargetMcs();
        List<McStateDetail> CurrentMcState { get; }
        List<AggregateProcessStop> SearchAggregateProcessStop(SearchAggProcessStopArgs args);
        SearchResult<IProcessEnd> SearchDwhProcessEnd(IProcessEndSearchCondition condition, int limit, int offset);
        /// <summary>Hours of the chart before and after now</summary>
        double ChartMinHour { get; }
        double ChartMaxHour { get; }
    }
}
