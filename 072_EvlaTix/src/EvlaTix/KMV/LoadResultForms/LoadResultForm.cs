using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Controls;
using GalleVio.LoadViews;
using OfficeOpenXml;

namespace EvlaTix.KMV.LoadResultForms;

/// <summary>
/// The load result screen: the target machine (and the machines drawn with it), the period and the
/// graph type on the left; the view of the graph type (time chart, operation aggregate) on the
/// right, drawn by «Draw»; «Excel» offers the view's file output menu (writes its result file when it has none).
/// </summary>
public class LoadResultForm : MdiChildFormBase
{
  public LoadResultFormSeq Seq { get; }

  public LoadResult Result => Seq.LoadResult;

  /// <summary>The graph types the screen offers (all with a view when empty)</summary>
  public List<LoadGraphType> GraphTypes { get; } = new();

  /// <summary>The view drawn now</summary>
  public LoadViewBase View { get; private set; }

  private readonly Label lblMc = new() { Dock = DockStyle.Top, Height = 60, AutoEllipsis = true };
  private readonly KmButton btnMc = new() { Dock = DockStyle.Top, Height = 32, Name = "btnMc" };
  private readonly DateTimePicker dtpBegin = new() { Dock = DockStyle.Top, Format = DateTimePickerFormat.Short, Name = "dtpBegin" };
  private readonly DateTimePicker dtpEnd = new() { Dock = DockStyle.Top, Format = DateTimePickerFormat.Short, Name = "dtpEnd" };
  private readonly ComboBox cboGraphType = new() { Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList, Name = "cboGraphType" };
  private readonly ComboBox cboAggregateType = new() { Dock = DockStyle.Top, DropDownStyle = ComboBoxStyle.DropDownList, Name = "cboAggregateType" };
  private readonly KmButton btnDraw = new() { Dock = DockStyle.Top, Height = 40, Name = "btnDraw" };
  private readonly KmButton btnExcel = new() { Dock = DockStyle.Left, Width = 120, Name = "btnExcel" };
  /// <summary>Writes the view's share file (the time chart's: its machines and days)</summary>
  private readonly OutputShortcutFileCtrl ctrlShare = new() { Dock = DockStyle.Left, Name = "ctrlShare" };

  /// <summary>The graph types that have a view here</summary>
  private static readonly LoadGraphType[] ViewTypes = { LoadGraphType.TimeChart, LoadGraphType.OperationAggeregate };

  /// <summary>The operation aggregate's kinds offered</summary>
  private static readonly LoadAggregateType[] AggregateTypes =
  {
    LoadAggregateType.Day, LoadAggregateType.Week, LoadAggregateType.Month, LoadAggregateType.PRG, LoadAggregateType.DayCutPRG,
    LoadAggregateType.PeriodCutPRG, LoadAggregateType.PauseReason, LoadAggregateType.PRGPauseReason,
  };

  public LoadResultForm(LoadResultFormSeq seq)
  {
    Seq = seq;
    Text = ResStr(4);
    Size = new Size(1200, 800);
    btnMc.Text = ResStr(5);
    btnDraw.Text = ResStr(6);
    btnExcel.Text = "Excel";
    foreach (var ctl in new Control[] { btnDraw, cboAggregateType, cboGraphType, dtpEnd, dtpBegin, btnMc, lblMc })
      pnlConfig.Controls.Add(ctl);
    pnlTool.Controls.Add(btnExcel);
    pnlTool.Controls.Add(ctrlShare);
    ctrlShare.OutputShortcut += (s, e) => Skin.ExceptionMsg(() => View?.ShortcutOutputAct());
    btnMc.Click += (s, e) => Skin.ExceptionMsg(SelectMcs);
    btnDraw.Click += (s, e) => Skin.ExceptionMsg(() => { CtlToConfig(); DrawGraphCtrls(false, 0); });
    // the view's file output menu (the time chart's: its Excel, the batch output of its cuts, its sensor data and image) where it has one
    btnExcel.Click += (s, e) => Skin.ExceptionMsg(() => { if (View?.FileOutputMenu is { } menu) menu.Show(btnExcel, 0, btnExcel.Height); else View?.ResultFileOut(); });
    cboGraphType.SelectedIndexChanged += (s, e) => cboAggregateType.Visible = cboGraphType.SelectedItem<LoadGraphType>() == LoadGraphType.OperationAggeregate;
    Load += (s, e) => ConfigToCtl();
  }

  public override string MenuId => "LoadResult";

  private void ConfigToCtl()
  {
    var types = GraphTypes.Count > 0 ? GraphTypes : ViewTypes.ToList();
    cboGraphType.Items.Set(types, x => x.Name());
    cboGraphType.SelectItem(types.Contains(Result.Config.GraphType) ? Result.Config.GraphType : types.First());
    cboAggregateType.Items.Set(AggregateTypes.ToList(), x => x.Name());
    cboAggregateType.SelectItem(AggregateTypes.Contains(Result.Config.AggregateType) ? Result.Config.AggregateType : LoadAggregateType.Day);
    if (types.First() == LoadGraphType.OperationAggeregate)
      Text = ResStr(9);
    dtpBegin.Value = Result.Config.BeginDate.Date;
    dtpEnd.Value = Result.Config.EndDate.Date;
    lblMc.Text = new[] { Result.Config.TargetMc }.Concat(Result.Config.AddMcList).Where(x => x.McId.IsNullOrEmpty().Not()).Select(x => x.Name).JoinStr("\n");
  }

  private void CtlToConfig()
  {
    Result.Config.GraphType = cboGraphType.SelectedItem<LoadGraphType>();
    Result.Config.AggregateType = cboAggregateType.SelectedItem<LoadAggregateType>();
    Result.Config.BeginDate = dtpBegin.Value.Date;
    Result.Config.EndDate = dtpEnd.Value.Date;
  }

  /// <summary>Picks the target machine (the first) and the machines drawn with it</summary>
  private void SelectMcs()
  {
    CtlToConfig();
    var (keys, _) = Skin.Progress(ResStr(5), () => Program.Service.GetAllMcInfosAndFullAccessMcIds());
    var mcs = keys.ToMachineInfos();
    var selected = new[] { Result.Config.TargetMc }.Concat(Result.Config.AddMcList).Where(x => x.McId.IsNullOrEmpty().Not()).ToList();
    var ans = mcs.SelectItems(this, mcs.Where(x => selected.Any(y => y.McId == x.McId)).ToList());
    if (ans.Count == 0) return;
    Result.Config.TargetMc = ans.First();
    Result.Config.AddMcList = ans.Skip(1).ToList();
    ConfigToCtl();
  }

  /// <summary>
  /// Draws the graph of the config's graph type: its view made anew when the type changed.
  /// A machine and a period are needed first.
  /// </summary>
  public void DrawGraphCtrls(bool redraw, int pathIndex)
  {
    if (Result.Config.TargetMc == null || Result.Config.TargetMc.McId.IsNullOrEmpty())
      Program.ThrowException(ResStr(7));
    if (Result.Config.EndDate < Result.Config.BeginDate)
      Program.ThrowException(ResStr(8));
    // the form's graph types that have a view (every type with a view when the form names none)
    var types = GraphTypes.Count == 0 ? ViewTypes.ToList() : GraphTypes.Where(ViewTypes.Contains).DefaultIfEmpty(ViewTypes.First()).ToList();
    if (types.Contains(Result.Config.GraphType).Not())
      Result.Config.GraphType = types.First();
    var type = Result.Config.GraphType == LoadGraphType.OperationAggeregate ? typeof(OperationAggeregateView) : typeof(TimeChartView);
    if (View?.GetType() != type)
    {
      if (View != null)
      {
        View.OnClosed();
        pnlMain.Controls.Remove(View);
        View.Dispose();
      }
      View = (LoadViewBase)Activator.CreateInstance(type);
      View.Dock = DockStyle.Fill;
      View.SelectedPathIndex = pathIndex;
      View.SetSeq(Seq);
      (View as OperationAggeregateView)?.Init(Seq.AppValues);
      pnlMain.Controls.Add(View);
    }
    if (redraw)
      View.Redraw();
    else
      View.Draw();
  }

  /// <summary>Writes the view's result into a sheet and hands it on</summary>
  public bool CreateResultSheet(System.Action<ExcelWorksheet> onCreatedAct) => View?.CreateResultSheet(onCreatedAct) ?? false;

  protected override void OnFormClosed(FormClosedEventArgs e)
  {
    View?.OnClosed();
    Seq.OnClosed();
    base.OnFormClosed(e);
  }

  internal static string ResStr(int no) => Program.ResStr.Get(nameof(LoadResultForm), no);
}
