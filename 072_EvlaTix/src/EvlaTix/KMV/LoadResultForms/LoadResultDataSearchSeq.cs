/*
 * Lets the load-result graph act as a data-search sequence. New accepts only the Working and
 * ModeRatio types, and each of these maps to a one-item graph-type list. NewEditorControl,
 * ValidateAll and CreateData all work on the same Config instance. CreateData builds its cells
 * through the form sequence on the main form's thread.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Forms;

using GalleVio.LoadViews;



namespace EvlaTix.KMV.LoadResultForms;

internal class LoadResultDataSearchSeq : IDataSearchSeq, IDisposable
{
  public DataSearchType SearchType { get; init; }

  public LoadResultConfig Config { get; } = new();

  ConfigBase IDataSearchSeq.Config => Config;

  /// <summary>
  /// A new list is built on each read. Any other type throws here, and New keeps such types from
  /// ever being stored.
  /// </summary>
  private List<LoadGraphType> GraphTypes => SearchType switch
  {
    DataSearchType.Working => [LoadGraphType.LoadWorking],
    DataSearchType.ModeRatio => [LoadGraphType.ModeRatio],
    _ => throw new ArgumentOutOfRangeException()
  };

  private LoadResultDataSearchSeq() { }

  public static LoadResultDataSearchSeq New(DataSearchType type)
  {
    if (!type.EqualsAny([DataSearchType.Working, DataSearchType.ModeRatio]))
      throw new ArgumentOutOfRangeException(nameof(type), type, null);

    return new()
    { SearchType = type };
  }

  public ConfigCtlBase NewEditorControl()
  {
    // The graph type is forced to the one allowed type before the editor sees Config, so
    // CheckConfig passes unless it is changed later.
    Config.GraphType = GraphTypes.First();

    var editor = new LoadResultConfigEditor(Config)
    { IsEditOnlyMode = true };

    editor.GraphTypes.Initialize(GraphTypes);

    return editor;
  }

  public void ValidateAll()
  {
    Config.Validate();

    // This throws when GetTargetMcs returns fewer than two entries and TargetMc is null or has an
    // empty or null McId.
    if (Config.GetTargetMcs().Count < 2 && Config.TargetMc?.McId is "" or null)
      Program.ThrowException(ResStr(1));
  }

  private void CheckConfig()
  {
    // This catches a GraphType that was changed after NewEditorControl to a type outside this
    // search type's list.
    if (!GraphTypes.Contains(Config.GraphType))
      Program.ThrowException(ResStr(2).FormatStr(SearchType.Name()));

    //処理件数グラフのみ積込時間なし
    if (Config.GraphType == LoadGraphType.LoadWorking)
      Config.DispVolumeAggregateType = AggregateType.None;
  }

  public List<CellInfo> CreateData()
  {
    CheckConfig();
    var ret = new List<CellInfo>();
    // Invoke blocks until the delegate has run, so ret holds the built list when it is returned.
    Program.MainForm.Invoke(() =>
    {
      ret = LoadResultFormSeq.CreateData(this, GraphTypes);
    });
    return ret;
  }

  public void Dispose()
  {
  }

  private static string ResStr(int no) => Program.ResStr.Get(nameof(LoadResultDataSearchSeq), no);
}
