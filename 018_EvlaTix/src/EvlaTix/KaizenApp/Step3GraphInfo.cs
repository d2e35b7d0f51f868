/*
 * Holds the data for one Step 3 graph: its header texts, keyed value lists, selected index, color
 * and alarm info. Its constructors accept either multi-value data or single-value data, and the
 * single-value form is widened into one-item lists. CopyFrom overwrites every field from another
 * instance.
 */
using Ralvero.Common.Data;
using GalleVio.KaizenApps;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using JetBrains.Annotations;

namespace EvlaTix.KaizenApp {
  class Step3GraphInfo {
    /// <summary>
    /// The header is stored as a new pair, but its list is the same instance as the caller's.
    /// </summary>
    public Step3GraphInfo(KeyValuePair<string, List<string>> header, [ItemCanBeNull] KeyValueList<string, List<double>> graphData, int selectedIndex, Color graphColor, KaizenAlarmInfos alarmInfo) {
      HeaderStr = new KeyValuePair<string, List<string>>(header.Key, header.Value);
      GraphData = new KeyValueList<string, List<double>>(graphData);
      SelectedIndex = selectedIndex;
      GraphColor = graphColor;
      AlarmInfo = alarmInfo;
    }

    /// <summary>
    /// Each single header value and data value becomes a one-element list. AlarmInfo is not set
    /// here, so it keeps its empty default.
    /// </summary>
    public Step3GraphInfo(KeyValuePair<string, string> header, [ItemCanBeNull] KeyValueList<string, double> graphData, int selectedIndex, Color graphColor) {
      HeaderStr = new KeyValuePair<string, List<string>>(header.Key, new List<string> { header.Value });
      GraphData = new KeyValueList<string, List<double>>(graphData.Select(x => new KeyValuePair<string, List<double>>(x.Key, new List<double> { x.Value }))
      );
      SelectedIndex = selectedIndex;
      GraphColor = graphColor;
    }

    /// <summary>
    /// An index of -1 marks the empty state, in which nothing is selected.
    /// </summary>
    public Step3GraphInfo() {
      GraphData = new KeyValueList<string, List<double>>();
      HeaderStr = new KeyValuePair<string, List<string>>();
      SelectedIndex = -1;
    }

    public Color GraphColor { get; private set; }
    public KeyValueList<string, List<double>> GraphData { get; private set; }
    public KeyValuePair<string, List<string>> HeaderStr { get; private set; }
    public int SelectedIndex { get; private set; }
    public KaizenAlarmInfos AlarmInfo { get; private set; } = new KaizenAlarmInfos();

    /// <summary>
    /// GraphData is placed in a new KeyValueList, while the header list and AlarmInfo stay shared
    /// with src.
    /// </summary>
    public void CopyFrom(Step3GraphInfo src) {
      HeaderStr = new KeyValuePair<string, List<string>>(src.HeaderStr.Key, src.HeaderStr.Value);
      GraphData = new KeyValueList<string, List<double>>(src.GraphData);
      SelectedIndex = src.SelectedIndex;
      GraphColor = src.GraphColor;
      AlarmInfo = src.AlarmInfo;
    }
  }
}
