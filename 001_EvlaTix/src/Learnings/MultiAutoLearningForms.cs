using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using Ralvero.Valvario.KMS.LinqToSql;
using EvlaTix.AbnormalDetectionAiPlugin.Pages;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    /// <summary>
    /// An auto learning of several machines (WinForms only): its machines, those learned ticked, the setting and the
    /// server's progress; «Machines» picks them, «Settings» edits the learning in its pages, «Learn» sends it to the
    /// server, «Refresh» reads it back.
    /// </summary>
    internal class MultiAutoLearningForm : MdiChildFormBase
    {
        MultiAutoLearningSeq Seq { get; }
        readonly Label lblInfo = new Label { Name = "lblInfo", Dock = DockStyle.Top, Height = 120 };
        readonly CheckedListBox lstMcs = new CheckedListBox { Name = "lstMcs", Dock = DockStyle.Fill, CheckOnClick = true };
        readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 50 };

        public override string MenuId => ViewerPlugin.AutoLearningMenuId;

        public MultiAutoLearningForm(MultiAutoLearningSeq seq)
        {
            Seq = seq;
            Text = ResStr(1);
            ConfigPanelVisible = false;
            AddButton("btnMc", 2, () => Seq.SelectMc(this));
            AddButton("btnConfig", 3, () => Seq.EditConfig(this));
            AddButton("btnLearn", 4, Seq.Learn);
            AddButton("btnRefresh", 5, Seq.RefreshLearning);
            lstMcs.ItemCheck += (s, e) =>
            {
                var mcId = ((Nameable<string>)lstMcs.Items[e.Index]).Value;
                Seq.Config.LearningMcIds.Remove(mcId);
                if (e.NewValue == CheckState.Checked) { Seq.Config.LearningMcIds.Add(mcId); }
            };
            pnlMain.Controls.Add(lstMcs);
            pnlMain.Controls.Add(lblInfo);
            pnlMain.Controls.Add(pnlButtons);
            Size = new System.Drawing.Size(1000, 700);
            Gui.Init(this);
            Load += (s, e) => Draw();
        }

        void AddButton(string name, int no, System.Action action)
        {
            var button = new KmButton { Name = name, Text = ResStr(no), Width = 180, Height = 40 };
            button.Click += (s, e) => { Skin.ExceptionMsg(() => action()); Draw(); };
            pnlButtons.Controls.Add(button);
        }

        /// <summary>Shows the machines (ticked: learned) and the setting with the server's progress</summary>
        public void Draw()
        {
            var config = Seq.Config;
            lstMcs.Items.Clear();
            foreach (var mcId in config.McIds)
            {
                lstMcs.Items.Add(new Nameable<string>(Seq.McDic.ValueOrDefault(mcId)?.Name ?? mcId, mcId), config.LearningMcIds.Contains(mcId));
            }
            lblInfo.Text = ResStr(6).FormatStr(config.DisplayName, config.ProgramName, config.DateMin.ToYYYYMMDD(false), config.DateMax.ToYYYYMMDD(false),
                Seq.Info.LastRunDate.IsDefault() ? "-" : Seq.Info.LastRunDate.ToYYMMDD_HHMMSS(false), Seq.Info.LearningResultIds.Count);
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MultiAutoLearningForm), no);
    }

    /// <summary>The server's auto learnings of several machines to open one of (its name and machines)</summary>
    internal class MultiAutoLearningSelectForm : KmSelectForm<AiMultiAutoLearning>
    {
        public MultiAutoLearningSelectForm(Dictionary<string, MachineInfo> mcDic, string id)
        {
            var learnings = ViewerPluginBase.Program.Viewer.Service.GetAiMultiAutoLearnings();
            SetItems(learnings.Select(x =>
            {
                var config = x.GetConfig();
                var mcs = config.McIds.Select(mcId => mcDic.ValueOrDefault(mcId)?.Name ?? mcId).JoinStr(", ");
                return new KmSelectFormItem<AiMultiAutoLearning>($"{config.DisplayName} ({mcs})", x);
            }));
            SelectedValue = learnings.FirstOrDefault(x => x.Id == id);
        }

        public AiMultiAutoLearning SelectedItem => SelectedValue;
    }

    /// <summary>The learning setting of an auto learning of several machines, edited in its pages (OK on the last)</summary>
    internal class MultiAutoLearningConfigForm : Form
    {
        readonly NavigationFrame navigationFrame = new NavigationFrame { Dock = DockStyle.Fill, Name = "navigationFrame" };
        readonly Panel pnlButtons = new Panel { Dock = DockStyle.Bottom, Height = 44 };
        readonly KmButton btnPrev = new KmButton { Name = "btnPrev", Dock = DockStyle.Left, Width = 160, Text = "<" };
        readonly KmButton btnNext = new KmButton { Name = "btnNext", Dock = DockStyle.Right, Width = 160, Text = ">" };

        public MultiAutoLearningConfigForm(MultiAutoLearningSeq seq)
        {
            Text = ViewerPlugin.ResStr.Get(nameof(MultiAutoLearningForm), 3);
            btnPrev.Click += (s, e) => Skin.ExceptionMsg(() => { (CurrentPage?.GoBack()).GetValueOrDefault(); Draw(); });
            btnNext.Click += (s, e) => Skin.ExceptionMsg(() =>
            {
                var page = CurrentPage;
                page.GoForward();
                // The last page's checks passed: the setting is done
                if (navigationFrame.CurrentPage == page && seq.GetPages().Last() == page.GetType()) { DialogResult = DialogResult.OK; }
            });
            pnlButtons.Controls.Add(btnPrev);
            pnlButtons.Controls.Add(btnNext);
            Controls.Add(navigationFrame);
            Controls.Add(pnlButtons);
            Size = new System.Drawing.Size(1000, 800);
            Gui.Init(this);
            navigationFrame.Navigating += (s, e) =>
            {
                (e.Page as MultiAutoLearningPageBase)?.OnNavigating(seq);
                (e.Page as CommonLearningPageBase)?.OnNavigating(seq);
            };
            navigationFrame.Navigated += (s, e) => Draw();
            navigationFrame.Navigate(new MultiAutoPage());
        }

        public PageBase CurrentPage => navigationFrame.CurrentPage as PageBase;

        void Draw()
        {
            var page = CurrentPage;
            if (page == null) { return; }
            btnPrev.Visible = page.CanUsePrevButton && navigationFrame.CanGoBack;
            page.Draw();
        }
    }
}
