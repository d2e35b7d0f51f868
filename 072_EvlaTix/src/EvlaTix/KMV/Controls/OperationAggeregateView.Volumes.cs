using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Plugin;
using GalleVio.LoadViews;
using Steema.TeeChart.Styles;

namespace EvlaTix.KMV.Controls
{
    public partial class OperationAggeregateView
    {
        /// <summary>
        /// The target machine's finished works of each period of the aggregate by part number (read from the
        /// server again on a reset)
        /// </summary>
        private Dictionary<DateTime, Dictionary<string, VolumeCount>> GetVolumes(bool reset, ICancellationPending cancel)
        {
            var config = Result.Config;
            var dates = config.GetDates().Select(x => config.EnableDayNightShiftTime ? x.Add(config.DayShiftBeginTime) : x).ToList();
            var end = config.EndDate.Date.AddDays(1) + (config.EnableDayNightShiftTime ? config.DayShiftBeginTime : TimeSpan.Zero);
            if (reset)
                cancel.ForcedCancelableInvoke(() => { ViewData.Read(config.TargetMc, dates.First(), end); return true; });
            return ViewData.GetVolumes(dates, end);
        }

        /// <summary>A click on a period's bar opens the time chart of the target machine over that period</summary>
        private void graph_ClickSeries(object sender, Series s, int valueIndex, MouseEventArgs e)
        {
            var config = Result.Config;
            if (config.AggregateType.IsDayType().Not() || s is not Bar)
                return;
            var dates = config.GetDates();
            if (valueIndex < 0 || dates.Count <= valueIndex)
                return;
            var end = valueIndex + 1 < dates.Count ? dates[valueIndex + 1].AddDays(-1) : config.EndDate.Date;
            PluginHost.Viewer.ShowLoadResultForm(config.TargetMc, LoadGraphType.TimeChart, dates[valueIndex], end);
        }
    }
}
