/*
 * Shows the data selected in the previous step as a grid of horizontal bar cells, with an optional
 * alarm chart under it and two menu-button panels beside it. Draw(true) rebuilds the buttons, rows
 * and bar values from Config.Step3Graph and then sorts by the first value column, descending.
 * Draw(false) only reapplies the grid's current sort. Init sizes the chart panel and prepares the
 * chart through AlarmGraphController. Clicks on the legend and on chart series both go to the same
 * highlighting call.
 */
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
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.KaizenApp;
using EvlaTix.KaizenApp.Controls;
using GalleVio;
using GalleVio.KaizenApps;

namespace EvlaTix.KaizenApp.Controls
{
  internal partial class Step3Ctrl : StepCtrlBase
  {
    public Step3Ctrl()
    {
      InitializeComponent();

      SetColumnStyle(this.dgv);
      this.lblLeftHeader2.Text = ResStr(1);
      this.label1.Text = ResStr(2);

      // Every text shape of the chart takes the font name from resources, replacing the name set
      // in InitializeComponent.
      var ps = new Steema.TeeChart.Drawing.TextShape[] {
        this.Graph.Axes.Bottom.Labels,
        this.Graph.Axes.Bottom.Title,
        this.Graph.Axes.Depth.Labels,
        this.Graph.Axes.Depth.Title,
        this.Graph.Axes.DepthTop.Labels,
        this.Graph.Axes.DepthTop.Title,
        this.Graph.Axes.Left.Labels,
        this.Graph.Axes.Left.Title,
        this.Graph.Axes.Right.Labels,
        this.Graph.Axes.Right.Title,
        this.Graph.Axes.Top.Labels,
        this.Graph.Axes.Top.Title,
        this.Graph.Footer,
        this.Graph.Header,
        this.Graph.Legend,
        this.Graph.Legend.Title,
        this.Graph.SubFooter,
        this.Graph.SubHeader
      };
      foreach (var p in ps)
      {
        p.Font.Name = ResString.FontName;
      }
    }

    public override void ConfigToCtl()
    {
    }

    public override void CtlToConfig()
    {
    }

    /// <summary>
    /// First() throws when CurrentMcs is empty, so this needs at least one current machine.
    /// </summary>
    private bool IsWelderPotential =>
      Seq.CurrentMcs.First().MajorType.IsMc().Not() &&
      Seq.Config.SelectedGraphType.Equals(GraphDataType.WelderPotential);

    /// <summary>
    /// A new list is built on each access; value index j of a row maps to entry j, so a row can
    /// carry at most four values.
    /// </summary>
    private List<DataGridViewHBarChartColumn> ValueClmList =>
      new List<DataGridViewHBarChartColumn>
        {this.clmValue, this.clmValue2, this.clmValue3, this.clmValue4};

    private List<DataGridViewHBarChartColumn> AddValueClmList =>
      new List<DataGridViewHBarChartColumn>
        {this.clmValue2, this.clmValue3, this.clmValue4};

    private List<Control> GraphCtrls =>
      new List<Control> {this.pnlGraph, this.splitter};

    private KaizenAlarmInfos AlarmInfos => Seq.Config.Step3Graph.AlarmInfo;

    public override void Draw(bool refreshGraphData = false)
    {
      DataGridViewColumn sortColumn;
      SortOrder sortOrder;
      if (refreshGraphData)
      {
        var funcs = KaizenFunc.GetFuncs(Seq);
        Step3Funcs.InitButtons(this.menuButtonsImproveLoad, MenuCategory.Step3Row, Seq,
          funcs);
        Step3Funcs.InitButtons(this.menuButtonsImproveStopTime, MenuCategory.Step3Row2,
          Seq, funcs);
        // A panel with no buttons gets width 0, so the other percent column takes the whole menu
        // area.
        tblMenu.ColumnStyles[0].Width =
          this.menuButtonsImproveLoad.ButtonCount <= 0 ? 0f : 50f;
        tblMenu.ColumnStyles[1].Width =
          this.menuButtonsImproveStopTime.ButtonCount <= 0 ? 0f : 50f;

        //グラフ表示用データの取得
        var graphInfo = this.Config.Step3Graph;

        this.dgv.RowCount = graphInfo.GraphData.Count;
        this.clmItem.HeaderText = graphInfo.HeaderStr.Key;
        RefreshClm();
        // With only clmValue visible, its weight of 100 matches clmItem, so the two split the
        // width evenly.
        this.clmValue.FillWeight = ValueClmList.Count(x => x.Visible) > 1 ? 50 : 100;

        // maxValue[k] is the largest k-th value over all rows, and GraphData must not be empty.
        // Example: rows {2,5} and {4,1} give maxValue {4,5}.
        List<double> maxValue = graphInfo.GraphData.First().Value.ToList()
          .Indexes().Select(index => graphInfo.GraphData.Max(x => x.Value[index]))
          .ToList();
        for (var i = 0; i < this.dgv.RowCount; i++)
        {
          this.dgv[this.clmItem, i].Value = graphInfo.GraphData[i].Key;
          for (var j = 0; j < graphInfo.GraphData[i].Value.Count; j++)
          {
            var value = graphInfo.GraphData[i].Value[j];
            var clm = ValueClmList[j];
            clm.HeaderText = graphInfo.HeaderStr.Value[j];
            if (clm.Visible)
            {
              var cell = this.dgv[clm, i].AsHBarChart();
              // Bars share the overall maximum (5 in the example) unless the alarm graph is on;
              // then each column scales to its own maximum (4 for column 0).
              var max = maxValue.Max();
              if (this.AlarmGraphEnabled)
              {
                max = maxValue[j];
              }

              SetDgvHBarChartValue(cell,
                Seq.Config.DisplaySelectedGraphType.GraphColor(OperationType.Nothing), value,
                max, "0.0");
            }
          }

          // Colors are set on every row at each redraw, so a highlight from an earlier selection
          // does not stay behind.
          if (graphInfo.SelectedIndex == i)
          {
            this.dgv[this.clmItem, i]
              .Style.SetColors(Color.Black, Color.DarkSeaGreen);
            ValueClmList.ForEach(x =>
              this.dgv[x, i].Style.SetColors(Color.Black, Color.DarkSeaGreen));
          }
          else
          {
            this.dgv[this.clmItem, i]
              .Style.SetColors(Gui.TextColor, Gui.BackColor);
            ValueClmList.ForEach(x =>
              this.dgv[x, i].Style.SetColors(Gui.TextColor, Gui.BackColor));
          }
        }

        this.dgv.AutoResizeRows();

        sortColumn = this.clmValue;
        sortOrder = SortOrder.Descending;
      }
      else
      {
        // Without a data refresh, the user's current sort is reapplied; if the grid is unsorted,
        // nothing is sorted.
        sortColumn = this.dgv.SortedColumn;
        sortOrder = this.dgv.SortOrder;
      }

      if ((sortColumn != null) && sortOrder.Equals(SortOrder.None).Not())
      {
        var direction = ToListSortDirection(sortOrder);
        this.dgv.Sort(sortColumn, direction);
      }

      // The chart panel and splitter are shown only when the alarm graph is on, and the chart is
      // drawn only then.
      this.GraphCtrls.ForEach(x => x.Visible = this.AlarmGraphEnabled);
      if (this.AlarmGraphEnabled)
      {
        AlarmGraphController.DrawGraph(this.Graph, AlarmInfos, Seq, this.legendView);
      }
    }

    private void RefreshClm()
    {
      // Columns 2 to 4 start visible only in welder-potential mode, then as many columns as the
      // widest row needs are forced visible. Example: not welder potential and a widest row of 2
      // values shows clmValue2 and hides the other two.
      AddValueClmList.ForEach(x => x.Visible = IsWelderPotential);
      var max = Config.Step3Graph.GraphData.Max(x => x.Value.Count);
      for (var i = 0; i < max; i++)
      {
        this.ValueClmList[i].Visible = true;
      }
    }

    public override void Init()
    {
      this.clmValue.DefaultCellStyle.Format = "0.0##";

      // Skipped while the panel has no real height; otherwise the chart takes half of it, at least
      // 100 px (456 gives 228).
      if (this.pnlDataMain.Height > 1)
      {
        this.pnlGraph.Height = Math.Max(this.pnlDataMain.Height / 2, 100);
      }

      AlarmGraphController.InitGraph(this.Graph, this.legendView);
    }

    public override void OutputImage()
    {
      // Only the grid is passed for the image, not the chart.
      this.Seq.OutputImage(this.dgv, 0);
    }

    private void legendView_ItemClick(object sender, LegendViewItemClickEventArgs e)
    {
      HighlightingSeries(e.Item.Series);
    }

    private void HighlightingSeries(Steema.TeeChart.Styles.Series s)
    {
      AlarmGraphController.HighlightingSeries(this.Graph, this.legendView, s);
    }
    private static string ResStr(int no)
    {
      return ViewerPlugin.ResStr.Get("Step3CCtrl", no);
    }

    private void Graph_ClickSeries(object sender, Steema.TeeChart.Styles.Series s,
      int valueIndex, MouseEventArgs e)
    {
      HighlightingSeries(s);
    }

    /// <summary>
    /// Kaizen from a button is allowed only for potential graph types.
    /// </summary>
    public override bool CanConsiderKaizenFromButton =>
      this.Config.SelectedGraphType.IsPotentialType();
  }
}
