using System;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>Auto learning: whether the server makes the machine's AIs by itself (off: only the machine and the end page)</summary>
    internal class AutoLearningEnabledPage : AutoLearningPageBase
    {
        readonly Label label1 = new Label { Dock = DockStyle.Top, Height = 40 };
        readonly BoolBox blnEnabled = new BoolBox { Name = "blnEnabled", Dock = DockStyle.Top, Height = 40 };

        public AutoLearningEnabledPage()
        {
            label1.Text = ResStr(1);
            blnEnabled.FalseText = ResStr(2);
            blnEnabled.TrueText = ResStr(3);
            pnlMain.Controls.Add(blnEnabled);
            pnlMain.Controls.Add(label1);
            Gui.Init(this);
        }

        public override bool CanUsePrevButton => true;
        public override bool CanUseNextButton => true;

        public override void GoForward()
        {
            OnCtlChange(true);
            NavigateNext();
        }

        protected override EditorFlow<AutoLearningSeq> Flow => new EditorFlow<AutoLearningSeq>(Seq).Add(blnEnabled, x => x.Config.Enabled);

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AutoLearningEnabledPage), no);
    }

    /// <summary>Auto learning: the period of the process ends it learns from</summary>
    internal class DatePage : AutoLearningPageBase
    {
        readonly Label label1 = new Label { Dock = DockStyle.Top, Height = 40 };
        readonly DateTimePicker dtmBegin = new DateTimePicker { Name = "dtmBegin", Dock = DockStyle.Top };
        readonly DateTimePicker dtmEnd = new DateTimePicker { Name = "dtmEnd", Dock = DockStyle.Top };

        public DatePage()
        {
            label1.Text = ResStr(1);
            pnlMain.Controls.Add(dtmEnd);
            pnlMain.Controls.Add(dtmBegin);
            pnlMain.Controls.Add(label1);
            Gui.Init(this);
        }

        public override bool CanUsePrevButton => true;
        public override bool CanUseNextButton => true;

        public override void GoForward()
        {
            OnCtlChange(true);
            NavigateNext();
        }

        protected override EditorFlow<AutoLearningSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<AutoLearningSeq>(Seq);
                flow.Add(dtmBegin, x => x.Config.DateMin);
                flow.Add(dtmEnd, x => x.Config.DateMax);
                return flow;
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(DatePage), no);
    }

    /// <summary>
    /// Auto learning: the tools whose cuts it learns (those of the machine's last recording and its tool data), and which
    /// operations of them (cutting only, with rapid feed, all)
    /// </summary>
    internal class FilterForAutoPage : AutoLearningPageBase
    {
        readonly Label label1 = new Label { Dock = DockStyle.Top, Height = 40 };
        readonly CheckedListBox lstTools = new CheckedListBox { Name = "lstTools", Dock = DockStyle.Top, Height = 200, CheckOnClick = true };
        readonly KmRadioButton rdoCutOnly = new KmRadioButton { Name = "rdoCutOnly", Dock = DockStyle.Top };
        readonly KmRadioButton rdoIncludeFastFeed = new KmRadioButton { Name = "rdoIncludeFastFeed", Dock = DockStyle.Top };
        readonly KmRadioButton rdoIncludeAll = new KmRadioButton { Name = "rdoIncludeAll", Dock = DockStyle.Top };

        public FilterForAutoPage()
        {
            label1.Text = ResStr(1);
            rdoCutOnly.Text = ResStr(2);
            rdoIncludeFastFeed.Text = ResStr(3);
            rdoIncludeAll.Text = ResStr(4);
            pnlMain.Controls.AddRange(new Control[] { rdoIncludeAll, rdoIncludeFastFeed, rdoCutOnly, lstTools, label1 });
            Gui.Init(this);
        }

        public override bool CanUsePrevButton => true;
        public override bool CanUseNextButton => true;

        public override void GoForward()
        {
            OnCtlChange(true);
            Config.ValidateToolNos();
            NavigateNext();
        }

        protected override void OnNavigatingInner()
        {
            lstTools.Items.Clear();
            var toolNos = Seq.LastCutResult.PathResults.SelectMany(x => x.ToolNos).Union(Seq.Tools.Keys).Union(Config.ToolNos).Distinct().OrderBy(x => x);
            foreach (var no in toolNos)
            {
                lstTools.Items.Add(new Nameable<int>($"T{no} {Seq.Tools.ValueOrDefault(no)?.Name}".Trim(), no));
            }
        }

        protected override EditorFlow<AutoLearningSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<AutoLearningSeq>(Seq);
                flow.AddConfigToCtl(() =>
                {
                    for (var i = 0; i < lstTools.Items.Count; i++)
                    {
                        lstTools.SetItemChecked(i, Config.ToolNos.Contains(((Nameable<int>)lstTools.Items[i]).Value));
                    }
                    rdoCutOnly.Checked = !Config.IncludeFastFeed && !Config.IncludeAllOperationType;
                    rdoIncludeFastFeed.Checked = Config.IncludeFastFeed && !Config.IncludeAllOperationType;
                    rdoIncludeAll.Checked = Config.IncludeAllOperationType;
                });
                flow.AddCtlToConfig(() =>
                {
                    Config.ToolNos = lstTools.CheckedItems.Cast<Nameable<int>>().Select(x => x.Value).ToList();
                    Config.IncludeFastFeed = rdoIncludeFastFeed.Checked || rdoIncludeAll.Checked;
                    Config.IncludeAllOperationType = rdoIncludeAll.Checked;
                });
                return flow;
            }
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(FilterForAutoPage), no);
    }
}
