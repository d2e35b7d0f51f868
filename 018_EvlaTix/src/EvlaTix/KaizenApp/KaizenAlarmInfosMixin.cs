/*
 * Adds an overload that fetches alarm graph data for the date range taken from the sequence's
 * config.
 */
using EvlaTix.ViewerPluginBase;
using GalleVio.KaizenApps;
using System.Collections.Generic;

namespace EvlaTix.KaizenApp {
  static class KaizenAlarmInfosMixin {
    public static List<AlarmGraphData> GetAlarmGraphData(this KaizenAlarmInfos infos, KaizenStepSeq seq) {
      return infos.GetAlarmGraphData(seq.Config.FromDate, seq.Config.ToDate);
    }
  }
}
