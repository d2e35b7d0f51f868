using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace EvlaTix.AiStatusPlugin
{
    /// <summary>The AI status screen's sequence: its conditions, the server's answer, the trend of each AI and the Excel output</summary>
    internal class AiStatusSeq
    {
        AiStatusForm Form { get; set; }

        /// <summary>The conditions, kept in the plug-in's settings</summary>
        public AiStatusConfig Config => ViewerPlugin.Config.AiStatus;

        public GetAiStatesResult Result { get; private set; } = new GetAiStatesResult();

        /// <summary>One machine of each line the user sees, in the order of the line picker</summary>
        public List<MachineInfo> McLocations { get; }

        public AiStatusSeq()
        {
            McLocations = Program.Viewer.MachineInfos.GroupBy(x => x.McLocationStr("|")).Select(x => x.First()).ToList();
        }

        public void Show()
        {
            Form ??= new AiStatusForm(this);
            Program.Viewer.AddChildForm(Form);
        }

        /// <summary>Asks the server for the AIs of the chosen lines and period, then redraws; a mistake in the conditions is shown</summary>
        public void Refresh()
        {
            Skin.ExceptionMsg(() =>
            {
                Config.Validate();
                if (Config.McLocationStrs.IsNullOrEmpty())
                {
                    Program.ThrowException(ResStr(1));
                }
                var args = Config.ToGetAiStatesArgs();
                Result = Skin.Progress(ResStr(2), () => Program.Service.GetAiStates(args));
                Form?.Draw();
            });
        }

        /// <summary>
        /// The OK rate of each period (Config's aggregation) from the first to the last of the period, ascending: the periods'
        /// starts, their OK rates [%] (NaN where the AI did not judge) and their numbers of judgements.
        /// </summary>
        public (List<DateTime> xs, List<double> ys, List<int> counts) CreateTrend(AiState state)
        {
            var xs = new List<DateTime>();
            for (var x = PeriodStart(Config.BeginDate); x <= Config.EndDate; x = NextPeriod(x))
            {
                xs.Add(x);
            }
            var byPeriod = state.Histories.ToLookup(x => PeriodStart(x.Date));
            var counts = xs.Select(x => byPeriod[x].Count()).ToList();
            var ys = xs.Select((x, i) => counts[i] == 0 ? double.NaN : byPeriod[x].Count(h => h.IsOk) * 100.0 / counts[i]).ToList();
            return (xs, ys, counts);
        }

        DateTime PeriodStart(DateTime date) => Config.AggregateType switch
        {
            AggregateType.Weekly => date.ToSunday(),
            AggregateType.Monthly => new DateTime(date.Year, date.Month, 1),
            _ => date.Date,
        };

        DateTime NextPeriod(DateTime start) => Config.AggregateType switch
        {
            AggregateType.Weekly => start.AddDays(7),
            AggregateType.Monthly => start.AddMonths(1),
            _ => start.AddDays(1),
        };

        /// <summary>Writes the grid's shown columns and rows to the workbook</summary>
        public void WriteExcel(FileInfo file, DataGridViewEx dgv)
        {
            new DataGridViewToExcel().Write(dgv, file);
        }

        /// <summary>Opens the abnormal detection AI's result screen on the AI of the row</summary>
        public void ShowAbnormalDetectionAiResult(AiState state)
        {
            Program.Viewer.ShowAbnormalDetectionAiResultForm(state.Info.Key);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AiStatusSeq), no);
    }
}
