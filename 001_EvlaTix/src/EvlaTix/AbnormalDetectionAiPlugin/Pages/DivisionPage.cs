/*
 * Lets the user pick automatic or manual division width and a thinning count, and in manual mode
 * shows normal and abnormal trend graphs with a draggable vertical band that marks the width. The
 * Flow property builds an EditorFlow that binds controls to Config and Result and adds actions
 * that set visibility, range labels, the trend list and the graph drawing. OnNavigatingInner
 * initialises both graphs and starts RefreshValueAsync, which recomputes split items under a
 * progress display and then runs the flow again. Zoom and band changes on either graph are copied
 * to the other, and a finished band drag writes its width back into Config.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using static Ralvero.Common.Data.BoolMixIn;
using static Ralvero.Common.Data.Skin;
using static Ralvero.Common.UI.ComboBoxMixIn;
using static EvlaTix.AbnormalDetectionAiPlugin.LearningConfigMixIn;
using static EvlaTix.KMLib.Controls.Gui;
using static GalleVio.Ai.SrcDataTypeMixIn;
using static Ralvero.Common.Data.DoubleMixIn;
using static Ralvero.Common.Data.IListMixIn;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    using Ralvero.Common.UI;
    using Ralvero.Common.Data;
    using System.Data;
    using System.Linq.Expressions;

    internal partial class DivisionPage : LearningPageBase
    {
        /// <summary>
        /// Set true on navigation and after each refresh; the draw action passes it to both graphs
        /// and then clears it, so only the first draw after those events gets true.
        /// </summary>
        private bool ScaleRefresh { get; set; }
        /// <summary>
        /// Blocks overlapping refreshes, and makes combo changes made during a refresh skip
        /// starting another one.
        /// </summary>
        private bool ValueRefreshing { get; set; }

        /// <summary>
        /// Left edge of the band, kept so each redraw puts the band at VBandStartValue to
        /// VBandStartValue + RealDivision, e.g. 100 and 50 give 100 to 150.
        /// </summary>
        private double VBandStartValue { get; set; }

        public DivisionPage()
        {
            InitializeComponent();
            this.Init();
            // Control texts set in the designer are replaced here by resource strings looked up by
            // number.
            label9.Text = ResStr(2);
            label2.Text = ResStr(3);
            lblTrendType.Text = ResStr(4);

            label20.Text = ResStr(5);
            label21.Text = ResStr(6);
            label1.Text = ResStr(7);
            label4.Text = ResStr(10);
            label7.Text = ResStr(11);
            label8.Text = ResStr(12);
            blnDivisionAuto.FalseText = ResStr(13);
            blnDivisionAuto.TrueText = ResStr(14);
        }
        public override bool CanUsePrevButton => true;
        public override bool CanUseNextButton => true;

        public override void GoForward()
        {
            // Runs the same change handling the controls trigger before moving to the next page.
            OnCtlChange(true);
            NavigateNext();
        }

        protected override EditorFlow<LearningSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<LearningSeq>(Seq);
                flow.Add(blnDivisionAuto, x => x.Config.DivisionAuto);
                flow.Add(() =>
                {
                    // The manual width row is hidden while automatic division is on.
                    pnlDivision.Visible = Not(Config.DivisionAuto);
                });
                // The allowed range depends on Result, so it can change after each split-item
                // refresh.
                flow.Add(numDivision, x => x.Config.Division,
                    x => x.Config.GetDivisionRange(Result));
                flow.Add(() =>
                {
                    lblDivisionRange.Text = string.Format(ResStr(1),
                        Config.GetDivisionRange(Result).Min,
                        Config.GetDivisionRange(Result).Max);
                });
                flow.Add(() =>
                {
                    pnlThinnedCount.Visible = Config.ThinnedCountSupport;
                });
                flow.Add(numThinnedCount, x => x.Config.ThinnedCount,
                    x => x.Config.ThinnedCountRange);
                flow.Add(() =>
                {
                    lblThinnedCountRange.Text = string.Format(ResStr(9),
                        Config.ThinnedCountRange.Min,
                        Config.ThinnedCountRange.Max);
                });

                // Process data fills the list from trend infos by name with unit; other data uses
                // CSV column indexes, shown by column name or a default when Result has no name
                // for that index.
                if (Config.SrcDataType.IsProcess())
                {
                    flow.Add(() =>
                    {
                        cboTrendType.Items.Set(Seq.Config.TrendInfos,
                            x => x.NameWithUnit);
                    });
                    flow.Add(cboTrendType, @_ => Result.SelectedTrendInfo);
                }
                else
                {
                    flow.Add(() =>
                    {
                        cboTrendType.Items.Set(Seq.Config.CsvColIndexes,
                            i => Result.ColNames.ValueOrDefault(i));
                    });
                    flow.Add(cboTrendType, @_ => Result.SelectedColIndex);
                }

                flow.AddConfigToCtl(() =>
                {
                    // Split item colours are taken from okGraph's standard colours before the
                    // graphs draw.
                    Result.RefreshSplitItemsColor(x => okGraph.GetStandardColor(x));
                });

                flow.AddConfigToCtl(() =>
                {
                    // Graphs are shown only in manual mode.
                    pnlGraph.Visible = Not(Config.DivisionAuto);
                    foreach (var ch in new[]
                    {
                        (okGraph, lblOkName),
                        (ngGraph, lblNgName)
                    })
                    {
                        var graph = ch.Item1;
                        var label = ch.Item2;

                        graph.Draw(ScaleRefresh);

                        //既設定もちゃんと描画
                        graph.SetVBandValue(VBandStartValue,
                            VBandStartValue + Config.RealDivision);

                        // The label lists each split item name once, joined by " , ".
                        label.Text = Result
                            .GetSplitItems(graph.IsOk, Config)
                            .Select(x => x.Name)
                            .Distinct()
                            .JoinStr(" , ");
                    }
                    // Y scales are aligned only after both graphs have drawn.
                    okGraph.SynchronizeYScale(ngGraph);
                    ScaleRefresh = false;
                });
                return flow;
            }
        }

        protected override void OnNavigatingInner()
        {
            ScaleRefresh = true;
            // Graphs are initialised from the current split items before the refresh replaces
            // them.
            okGraph.Init(Config, Result.SplitItems, true);
            ngGraph.Init(Config, Result.SplitItems, false);
            RefreshValueAsync();
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            OnCtlChange(true);
        }

        private void cboTrendType_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (ValueRefreshing)
            {
                // A change raised while a refresh runs, such as refilling the list, takes the
                // false path and starts no new refresh.
                OnCtlChange(false);
            }
            else
            {
                OnCtlChange(true);
                RefreshValueAsync();
            }
        }

        private async void RefreshValueAsync()
        {
            if (ValueRefreshing)
            {
                return;
            }

            ValueRefreshing = true;
            try
            {
                // After the split items are rebuilt, the next draw gets a scale refresh; a failure
                // in OnCtlChange is ignored, and finally clears the flag even if the refresh
                // throws.
                await Progress(ResStr(8), () => Result.RefreshSplitItemsAsync(Seq));
                ScaleRefresh = true;
                ExceptionIgnore(() =>
                {
                    OnCtlChange(true);
                });
            }
            finally
            {
                ValueRefreshing = false;
            }
        }

        private void okGraph_ScaleChanged(object sender, EventArgs e)
        {
            // The two graphs share one zoom, so a change on either is copied to the other.
            ngGraph.CopyScaleXy(okGraph);
        }

        private void ngGraph_ScaleChanged(object sender, EventArgs e)
        {
            okGraph.CopyScaleXy(ngGraph);
        }

        private void okGraph_VBandDragged(object sender, EventArgs e)
        {
            //ドラッグ完了
            ngGraph.SetVBandValue(okGraph.VBandStartValue, 
                okGraph.VBandEndValue);
            // The band is copied to the other graph first, then its width goes into Config.
            VBandToConfig(okGraph);
        }

        private void ngGraph_VBandDragged(object sender, EventArgs e)
        {
            //ドラッグ完了
            okGraph.SetVBandValue(ngGraph.VBandStartValue, 
                ngGraph.VBandEndValue);
            // VBandToConfig reads okGraph, whose band was just set to the values dragged on
            // ngGraph.
            VBandToConfig(okGraph);
        }

        /// <summary>
        /// Keeps the band start and stores its width as RealDivision, e.g. start 100 and end 160
        /// give 60, then reruns the flow with false.
        /// </summary>
        private void VBandToConfig(TrendGraph graph)
        {
            //グラフが変わった場合は開始位置も変わる。
            VBandStartValue = graph.VBandStartValue;

            //データ分割幅を適用
            Config.SetRealDivision((
                graph.VBandEndValue - 
                graph.VBandStartValue).ToInt());

            OnCtlChange(false);
        }

        private static string ResStr(int no)
        {
            // Strings are looked up under the "DivisionPage" key by number.
            return ViewerPlugin.ResStr.Get("DivisionPage", no);
        }
    }
}
