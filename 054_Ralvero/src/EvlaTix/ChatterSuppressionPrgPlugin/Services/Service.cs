/*
 * Wraps two viewer calls for the plugin: listing the machines it works with, and searching the
 * process starts of one machine within a date range.
 */
using System.Collections.Generic;
using System.Linq;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using EvlaTix.KMLib;
using EvlaTix.KMVL.Ctrls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Services;

static class Service
{
    /// <summary>
    /// Keeps only the machines whose NcIsFanuc flag is set.
    /// </summary>
    public static List<MachineInfo> GetMachineInfos() =>
        Program.Viewer.GetMachineInfos(
            false, false, false, false, false)
        .Where(x => x.NcIsFanuc).ToList();

    public static List<ProcessStart>
        SearchProcessStart(ProcessSearchConfig config)
    {
        // Results come newest first by StartDate, limited to the config's date range and to its
        // single machine id.
        var serchCode = new ProcessStartSearchCondition()
        {
            Acending = false,
            SortColumn = nameof(ProcessStart.StartDate),
            FromDate = config.StartDate,
            ToDate = config.EndDate,
            McIdFilterEnabled = true,
            SelectedMcIdList = new List<string>() { config.McInfo.McId },
        };
        return Program.Viewer.Service
            .SearchDwhProcessStart(serchCode).ResultList;
    }
}
