/*
 * Path selection step, where each tab holds a ConditionCtrl that edits the spans and settings for
 * one program detail. On load as a first page it adds tabs until their count matches
 * EditItem.ProgramDetails, then fills each tab from the detail at the same index. GoForward
 * collects each tab's spans and configs into PathSelectSeq and checks them. On success it copies
 * process info from the current cut result into EditItem and opens SamplingSettingPage. Going back
 * clears the current cut result.
 */
namespace EvlaTix.HighSpeedSamplingPlugin
{
    using System;
    using System.Collections.Generic;
    using System.Linq;

    using System.Windows.Forms;

    using Ralvero.Common.Data;

    using KMLib.Controls;

    using KMVL.Ctrls;

    using GalleVio.SqlServerModel;

    using KMLib.Mc;

    using BM = Ralvero.Common.UI.ControlMixIn;

    using ViewerPluginBase;

    using Edit;

    /// <summary>
    /// PathSelect ページ
    /// </summary>
    internal partial class PathSelectPage : KmNavigationPage
    {
        private readonly EditSeq _editSeq;

        private readonly bool _isFirstPage;

        public PathSelectPage(EditSeq editSeq, bool isFirstPage = false)
        {
            InitializeComponent();

            if (Program.IsDesignMode) {
                return;
            }

            Gui.Init(this);
            BM.ChangeFont(this);

            // Pages start hidden, and the VisibleChanged handler redraws once the frame shows
            // them.
            Visible = false;

            _editSeq = editSeq;

            _isFirstPage = isFirstPage;

            pnlMain.BackColor = Gui.BackColor;

            // The tab control calls CreatePage for each new tab, so every tab gets a ConditionCtrl
            // bound to the same EditSeq.
            tab.CreatePageFonc = CreatePage;
        }

        internal PathSelectSeq Seq => _editSeq.PathSelectSeq;

        internal EditSeq EditSeq => _editSeq;

        public EditType EditType => EditType.PathSelect;

        public override bool CanUsePrevButton => true;

        public override bool CanUseNextButton => true;

        private HighSpeedSamplingDetail EditItem => _editSeq.EditItem;

        private Control CreatePage()
        {
            var page = new Edit.PathSelectPage.ConditionCtrl();

            page.Init(EditSeq);

            return page;
        }

        private void PathSelectPage_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) {
                return;
            }

            if (Seq == null) {
                return;
            }

            // Tabs are rebuilt from EditItem only on a first page whose details already hold at
            // least one selected span.
            if (_isFirstPage) {
                if (_editSeq.EditItem.ProgramDetails.Any(x => x.SelectedSpans.Count > 0)) {
                    UpdateFromEditItem();
                }
            }

            EditSeq.MainFormDraw();

            Draw();
        }

        private void UpdateFromEditItem()
        {
            var editItem = EditSeq.EditItem;
            // With three program details and one existing tab, this adds two tabs.
            foreach (var x in 
                (editItem.ProgramDetails.Count - tab.TabCount).Times()) {
                tab.AddTab(false);
            }

            // Pages and ProgramDetails are paired by position, so tab i shows detail i.
            foreach (var (page, i) in 
                tab.GetPages<Edit.PathSelectPage.ConditionCtrl>().AndIndex()) {
                page.UpdateFromEditItem(editItem.ProgramDetails[i]);
            }
        }

        private void PathSelectPage_VisibleChanged(object sender, EventArgs e)
        {
            if (Visible) {
                Draw();
            }
        }

        protected override void DrawInner()
        {
            foreach (var page in 
                tab.GetPages<Edit.PathSelectPage.ConditionCtrl>()) {
                page.Draw();
            }
        }

        public override void GoForward()
        {
            // Spans are keyed by tab index, so two tabs give keys 0 and 1.
            var (spans, configs) = 
                GetConditions();
            Seq.SelectedSpans = 
                spans.Indexes().ToDictionary(x => x,
                                             x => spans[x]);
            Seq.DetailChildConfigs = configs;

            // When CheckCondition fails the page stays put, and nothing is copied to EditItem.
            if (!Seq.CheckCondition()) {
                // ReSharper disable once RedundantJumpStatement
                return;
            }

            CopyProcessInfo();

            _editSeq.MainFormDraw();

            NavigationFrame.Navigate(new SamplingSettingPage(_editSeq) { Visible = false });
        }

        private void CopyProcessInfo()
        {
            var mcPrgInfo = _editSeq.CurrentCutResult.MainPgInfo;

            EditItem.WorkPartsNo = mcPrgInfo.PartCode;
            EditItem.ProcessName = mcPrgInfo.ProcessName;
            EditItem.MainPrgNo =
                _editSeq.CurrentCutResult.MainPrgName;
        }

        private (List<List<PrgSpan>> spans, List<ProgramDetailChildConfig> configs)
            GetConditions()
        {
            var spans = new List<List<PrgSpan>>();
            var configs = new List<ProgramDetailChildConfig>();

            // GetConditionAct runs before TargetSpans is read. Each config is copied into a new
            // ProgramDetailChildConfig instead of storing the page's own object.
            foreach (var page in 
                tab.GetPages<Edit.PathSelectPage.ConditionCtrl>()) {
                page.GetConditionAct();
                var target = page.TargetSpans.ToList();
                spans.Add(target);

                ProgramDetailChildConfig child = 
                    new ProgramDetailChildConfig();
                child.CopyFrom(page.DetailChildConfig);
                configs.Add(child);
            }

            return (spans, configs);
        }

        /// <summary>
        /// Dropping the cut result before allowing the move back means the process selection page
        /// loads it again on the next forward step.
        /// </summary>
        public override bool CheckGoBack()
        {
            _editSeq.CurrentCutResult = null;
            _editSeq.MainFormDraw();

            return true;
        }
    }
}
