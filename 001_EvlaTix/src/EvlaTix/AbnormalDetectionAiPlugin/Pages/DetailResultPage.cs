/*
 * Shows the detailed result of one learning item: header fields for the dates, span, file,
 * classification and judgement, a sort selector, and a scrolling stack of trend graphs. The stack
 * holds one total graph (channel index -1) plus one graph per channel, up to MaxCount. The
 * constructor registers binding steps on an EditorFlow, and the editor control's ConfigToCtl and
 * CtlToConfig events run that flow. Changing the sort combo calls editor.Update. DrawInner fills
 * the header and then calls editor.Update(false).
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using JetBrains.Annotations;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages {
    internal partial class DetailResultPage : ResultPageBase {
        /// <summary>
        /// Holds the combo setup, the SortMode binding and the graph rebuild step, which run when
        /// the editor raises its events.
        /// </summary>
        private EditorFlow<DetailResultPage> Flow { get; }

        [UsedImplicitly]
        private ResultTrendSortMode SortMode { get; set; }

        private LearningItem Item { get; }

        private ControlList<LearningResultTrendGraph> Trends { get; }

        [Obsolete("Use another constructor!!!")]
        public DetailResultPage() : this(null) {}

        public DetailResultPage(LearningItem item) {
            InitializeComponent();

            Gui.Init(this);

            label15.Text = ResStr(6);
            label13.Text = ResStr(7);
            label3.Text = ResStr(8);
            label11.Text = ResStr(9);
            label9.Text = ResStr(10);
            label2.Text = ResStr(11);
            label16.Text = ResStr(12);

            Item = item;

            Csv dataCsv = null;

            // The CSV is parsed only when text is present; otherwise null is passed to every
            // graph.
            if (Item.DataCsvText.IsNotEmpty()) {
                dataCsv = new Csv();
                dataCsv.FromStrings(Item.DataCsvText.SplitCRLF());
            }

            // Each graph is docked to the bottom of the list panel at a fixed height of 260.
            Trends = new ControlList<LearningResultTrendGraph>(pnlTrendList) {
                CtlInitMathod = trend => {
                    trend.Dock = DockStyle.Bottom;
                    trend.Height = 260;
                }
            };

            Flow = new EditorFlow<DetailResultPage>(this);

            Flow.Add(() => {
                cboSort.Items.Set(ResultTrendSortModeMixIn.GetAll(), x => ResultTrendSortModeMixIn.Name(x));
            });
            Flow.Add(cboSort, x => x.SortMode);

            Flow.AddConfigToCtl(() => {
                // One extra slot is kept for the total graph at index -1. With 150 channels and a
                // MaxCount of 100, this gives 101 graphs.
                Trends.Resize(Item.Chs.Count.ToUnder(MaxCount) + 1);

                var sortedChIndexes = GetSortedChIndexes();
                // Keeps the first MaxCount real channels in the current sort order; the total
                // index -1 is added back in the Zip filter, so it is never dropped.
                var shownChIndexes = new HashSet<int>(sortedChIndexes.Where(x => x >= 0).Take(MaxCount));
                foreach (var (ch, i) in Trends.Zip(sortedChIndexes.Where(x => x < 0 || shownChIndexes.Contains(x)).ToList())) {
                    ch.Set(Result, Item, i, dataCsv);
                }

                // The total graph is drawn before its NgXRanges are read, so every graph, the
                // total one included, gets a copy of the ranges taken after that draw.
                TotalTrend.Draw();

                foreach (var ch in Trends) {
                    ch.NgXRanges = TotalTrend.NgXRanges.ToList();
                    ch.Draw();
                }
            });

            // The message is shown only when some channels were left out of the stack.
            lblMaxMsg.Visible = Item.Chs.Count > MaxCount;
            lblMaxMsg.Text = string.Format(ResStr(13), MaxCount);
        }

        private LearningResultTrendGraph TotalTrend => Trends.FirstOrDefault(x => x.ChIndex < 0);

        private int MaxCount => 100;

        private List<int> GetSortedChIndexes() {
            // The total is seeded first, paired with the item's overall MaxY. The Default mode
            // therefore keeps it at the top, followed by the channels in their original order.
            var values = List.New<(int chIndex, double value)>((-1, Item.MaxY));

            values = values.Concat(Item.Chs.ToList((ch, chIndex) => (chIndex, ch.MaxY))).ToList();

            SortMode.Switch()
                    .Case(ResultTrendSortMode.Default, () => {
                        // NOP
                    })
                    .Case(ResultTrendSortMode.AbnormalValueAsc, () => {
                        values = values.OrderBy(x => x.value).ToList();
                    })
                    .Case(ResultTrendSortMode.AbnormalValueDesc, () => {
                        // The AbnormalValueDesc case uses the OrderBy overload that takes a true
                        // flag, in place of the plain OrderBy used for the ascending case.
                        values = values.OrderBy(true, x => x.value).ToList();
                    });

            return values.ToList(x => x.chIndex);
        }

        public override bool CanUseStep => true;
        public override int StepNo => 4;
        public override bool CanUseSubStep => false;
        public override bool CanUsePrevButton => true;
        public override bool CanUseNextButton => false;
        public override bool IsLargeArea => true;

        protected override void DrawInner() {
            pnlStartDate.Visible = Config.SrcDataType.IsCutResult();
            lblStartDate.Text = Item.TargetStartDateStr;

            pnlEndDate.Visible = Config.SrcDataType.IsCutResult();
            lblEndDate.Text = Item.TargetEndDateStr;

            pnlSpan.Visible = Config.SrcDataType.IsCutResult();
            lblSpan.Text = Item.TargetTimeStr;

            // The outer panel's width follows the auto-sized inner panel plus 20 pixels, so a long
            // file name widens the column.
            pnlFile.Width = pnlFileInner.Width + 20;
            pnlFile.Visible = Config.SrcDataType.IsCsv();
            lblFile.Text = Item.File?.Name ?? "";

            // The classification label is judged by whether the item's key is an OK key, while the
            // judgement label comes from the item's own result.
            SetJudge(lblGroup, Config.IsOkKey(Item.Key));
            SetJudge(lblJudge, Item.Judge(Result));

            editor.Update(false);
        }

        private void SetJudge(Label lbl, bool isOk) {
            lbl.BackColor = Gui.GetJudgeColor(isOk);
            lbl.Text = isOk ? ResStr(1) : ResStr(2);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e) {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e) {
            Flow.CtlToConfig();
        }

        private void ctl_CtlChange(object sender, EventArgs e) {
            editor.Update();
        }

        private static string ResStr(int no) {
            return ViewerPlugin.ResStr.Get("DetailResultPage", no);
        }
    }
}
