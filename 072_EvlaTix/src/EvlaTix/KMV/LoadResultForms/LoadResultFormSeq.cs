/*
 * Creates and shows load-result forms and keeps their config in step with a saved copy. A
 * dashboard sequence passed to the constructor turns on dashboard mode. Otherwise a default
 * sequence is used, whose app config is the result's own Config. SaveConfig is the dashboard's app
 * config in dashboard mode and the program's edited config otherwise. Closing copies the form
 * config back into SaveConfig. CreateData draws a hidden form once and turns its result sheet into
 * cells.
 */
using System.Collections.Generic;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Forms;

using GalleVio.LoadViews;

using OfficeOpenXml;


namespace EvlaTix.KMV.LoadResultForms;

public class LoadResultFormSeq
{
  public LoadResult LoadResult { get; set; }

  public LoadResultConfig Config => LoadResult.Config;

  public LoadResultConfig SaveConfig => IsDashboardApp
    ? (LoadResultConfig)DashboardSeq.GetAppConfig()
    : Program.EditedConfig.LoadResultConfig;

  public bool IsDashboardApp { get; set; }

  public AppDashboardSeq DashboardSeq { get; set; }

  public AppValuesConfig AppValues => IsDashboardApp
    ? Config.AppValues
    : App.AppValues;

  private LoadResultFormSeq(LoadResult result, AppDashboardSeq seq)
  {
    LoadResult = result;
    IsDashboardApp = seq != null;
    // DashboardSeq must be set before CreateConfig and LoadConfigAct are called on it.
    DashboardSeq = seq ?? CreateDefaultSeq();

    DashboardSeq.CreateConfig(() => new LoadResultConfig());

    DashboardSeq.LoadConfigAct();

    // The saved config is copied in only in dashboard mode. In other modes, callers such as Show
    // copy the edited config into the result themselves.
    if (IsDashboardApp)
      LoadResult.Config.CopyFrom(SaveConfig);
  }

  private static void ShowForm(LoadResultForm frm, bool addMcReset = true)
  {
    // With the default true, any machines added earlier are dropped before the form opens. Show
    // passes false, so they are kept.
    if (addMcReset)
      frm.Result.Config.AddMcList.Clear();
    Program.AddChildForm(frm);
    frm.Refresh();
  }

  public static void ShowAndDraw(LoadResult result, bool addMcReset = true)
  {
    Skin.ExceptionMsg(() =>
    {
      var frm = CreateForm(result, null);
      ShowForm(frm, addMcReset);
      frm.DrawGraphCtrls(false, 0);
    });
  }

  public static void Show(IList<LoadGraphType> types)
  {
    var result = new LoadResult();
    result.Config.CopyFrom(Program.EditedConfig.LoadResultConfig);
    ShowForm(CreateForm(result, types), false);
  }

  public static LoadResultForm CreateForm(LoadResult result, IList<LoadGraphType> types = null, AppDashboardSeq seq = null)
  {
    var frm = new LoadResultForm(new(result, seq));

    if (types != null)
      frm.GraphTypes.Initialize(types);

    return frm;
  }

  public static List<CellInfo> CreateData(IDataSearchSeq seq, List<LoadGraphType> graphTypes)
  {
    var ret = new List<CellInfo>();
    var result = new LoadResult();
    result.Config.CopyFrom(seq.Config);
    using var frm = CreateForm(result);

    frm.GraphTypes.Initialize(graphTypes);

    // The form is moved off-screen before Show, so it is drawn without appearing at its usual
    // place.
    frm.MoveOutScreen();
    frm.Show();

    try
    {
      frm.DrawGraphCtrls(false, 0);
      // ret changes only if the callback runs. If it does not, the empty list created above is
      // returned.
      frm.CreateResultSheet(sheet => ret = CellInfo.FromSheet(sheet));
    }
    finally
    {
      // Close runs even when drawing throws, and the using declaration then disposes the form.
      frm.Close();
    }
    return ret;
  }

  private AppDashboardSeq CreateDefaultSeq() => new()
  {
    GetAppConfig = () => LoadResult.Config
  };

  public void OnClosed()
  {
    SaveConfig.CopyFrom(LoadResult.Config);
  }
}
