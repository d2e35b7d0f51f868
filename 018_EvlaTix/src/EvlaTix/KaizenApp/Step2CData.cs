/*
 * Builds the Step 2C graph values from a KaizenStepSeq, choosing the data source by the selected
 * graph type. The result is a map from GraphDataInfo to a list of doubles. RefreshData fills
 * CurrentValues, and for alarm graphs it also fills AlarmInfo. Values built by GetStep2CData may
 * then be turned from totals into per-process averages by SetAvgData.
 */
using Ralvero.Common.Data;
using EvlaTix.KaizenApp.CalcSeqs;
using EvlaTix.KMLib;
using EvlaTix.KMVL.KaizenApps;
using GalleVio;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KaizenApp {
  class Step2CData {
    internal void RefreshData(KaizenStepSeq seq) {
      var mc = seq.CurrentMcs.First();
      // This branch runs for any pause-link graph type, or for PauseCycleRate when the first
      // machine is not a CSV group; the filtered Step 2B values become single-item lists.
      if (mc.MajorType.IsCsvGroup().Not() && seq.Config.SelectedGraphType.Equals(GraphDataType.PauseCycleRate) 
        || seq.Config.SelectedGraphType.IsPauseLinkData()
        || (mc.MajorType.IsCsvGroup() && seq.Config.SelectedGraphType.IsPauseLinkData())
      ) {
        CurrentValues = seq.FilterStep2CData(seq.Step2BDataSet).ToDictionary(x => x.Key, x => new List<double> { x.Value });
      } else if (seq.Config.SelectedGraphType == GraphDataType.AlarmTypeCount) {
        // Only the first entry of the alarm info is used.
        AlarmInfo = seq.GetAlarmInfo();
        var g = AlarmInfo.First();
        var countList = g.Value.Occurrence;
        var durDict = g.Value.Duration;
        // Each alarm key maps to two values, [duration, total occurrence count], where the count
        // is the sum of that key's occurrence values.
        CurrentValues = durDict.Keys
          .ToList()
          .ToDictionary(x => new GraphDataInfo { AlarmInfo = x },
            x => new List<double> { durDict[x], countList[x].Sum(y => y.Value) });
      } else if (seq.Config.SelectedGraphType == GraphDataType.WorkerLink) {
        var datas = CalcProcessPauseSeq.CalcWorkerLinkData(seq.Config);
        CurrentValues = seq.FilterStep2CData(datas).ToDictionary(x => x.Key, x => new List<double> { x.Value });
      } else {
        CurrentValues = seq.GetStep2CData();
        SetAvgData(seq);
      }
    }

    /// <summary>
    /// Divides values in place, and only when the Step 2B data is cut-and-machine and the value
    /// type is Average.
    /// </summary>
    void SetAvgData(KaizenStepSeq seq) {
      if (seq.Step2BIsCutAndMc.Not()) {
        return;
      }
      if (seq.Config.Step2BValueType != Enums.Step2BValueType.Average) {
        return;
      }

      var pcc = seq.Config;
      // A non-default ProcessInfo means one process is selected, so every value is divided by that
      // process's count; for example, 120 with a count of 4 gives 30.
      if (pcc.ProcessInfo.Equals(new PipeProcessInfoKey()).Not()) {
        var tc = seq.Step2BProcessCount.ValueOrDefault(pcc.ProcessInfo);
        foreach (var(k, vs) in CurrentValues) {
          for (var i = 0; i < vs.Count; i++) {
            // A count of zero or less yields 0 instead of dividing.
            vs[i] = tc <= 0 ? 0 : vs[i] / tc;
          }
        }
      } else {
        // With no process selected, each entry is divided by the count of its own key's process,
        // and only if the tool info is valid; otherwise the totals are left as they are.
        if (pcc.ToolInfo.IsInvalid.Not()) {
          foreach (var(k, vs) in CurrentValues) {
            var tc = seq.Step2BProcessCount.ValueOrDefault(k.ProcessInfo);
            for (var i = 0; i < vs.Count; i++) {
              vs[i] = tc <= 0 ? 0 : vs[i] / tc;
            }
          }
        }
      }
    }

    public Dictionary<GraphDataInfo, List<double>> CurrentValues { get; private set; } = new Dictionary<GraphDataInfo, List<double>>();
    public KaizenAlarmInfos AlarmInfo { get; private set; } = new KaizenAlarmInfos();
  }

}
