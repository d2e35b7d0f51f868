/*
 * Runs the tool-consulting page. DrawInner picks a status message from the consulting state and
 * from whether Seq is on the client or maker side. Where an action applies, it also stores that
 * action as a delegate in btnPrimary.Tag, so the click handler only has to invoke it. Each action
 * (request, start, complete) first checks its preconditions, then pushes the new state to the
 * server through Seq and redraws. Per-item views live in a ControlList bound to selItemInfoViews
 * and are resized to Info.Items on every draw. The item views can also be saved as an Excel
 * workbook, one sheet per item.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ViewerPluginBase;
using System;
using System.Linq;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    partial class ConsultingPage : PageBase
    {
        /// <summary>
        /// One ItemInfoView per entry in Info.Items, hosted as pages of selItemInfoViews.
        /// </summary>
        ControlList<ItemInfoView> ItemInfoViews { get; }

        public ConsultingPage()
        {
            InitializeComponent();
            // In design mode the constructor stops here, so resource texts are not loaded and
            // ItemInfoViews stays null.
            if (Program.IsDesignMode) return;
            btnAddTool.Text = ResStr(27);
            btnRefresh.Text = ResStr(28);
            btnExcelWrite.Text = ResStr(29);
            btnRecipientMails.Text = ResStr(30);

            ItemInfoViews = new ControlList<ItemInfoView>(selItemInfoViews);
            // Styling, font and tab-order setup that each ItemInfoView gets through the list's
            // init hook.
            ItemInfoViews.CtlInitMathod = view =>
            {
                Gui.Init(view);
                view.ChangeFont();
                view.RefreshTabIndex();
            };
            selItemInfoViews.ListBackColor = Gui.DarkBackColor;
            selItemInfoViews.ListForeColor = Gui.TextColor;
        }

        public override bool CanUseStep => true;

        /// <summary>
        /// Sub-steps are usable only until the consultation has been requested.
        /// </summary>
        public override bool CanUseSubStep => Info.Requested.Not();

        public override bool CanUseNextButtonInner => false;

        public override bool CanUsePrevButtonInner => false;

        public override bool IsLargeArea => true;

        public override int SubStepNo => 5;

        public override bool StartPageButtonVisible => true;

        /// <summary>
        /// Chat appears only after the consultation has started, and never on the IsShareMc side.
        /// </summary>
        public override bool ChatVisible => Info.Started && Seq.IsShareMc.Not();

        protected override void OnNavigatingInner()
        {
            // The back history is cleared on arrival, and both info views are bound to Seq here so
            // that DrawInner can draw them.
            NavigationFrame.ClearBack();
            shareInfoView.Init(Seq);
            commonInfoView.Init(Seq);
        }

        protected override void DrawInner()
        {
            // Only the three branches that assign a primary action set this flag. In any other
            // state btnPrimary.Tag may still hold an earlier action, but the bar is hidden.
            var isVisiblePipPage = false;
            var msg = "";
            // Example: Requested on the maker side sets the button text to ResStr(12) and the
            // action to StartConsulting, and formats the message with that text. Unrequested on
            // the maker side leaves the message empty and the bar hidden.
            switch (Info.State)
            {
                case ToolConsultingState.Completed:
                    msg = ResStr(1);
                    break;
                case ToolConsultingState.Started:
                    if (Seq.IsClient) {
                        isVisiblePipPage = true;
                        btnPrimary.Text = ResStr(2);
                        btnPrimary.Tag = (Action)CompleteConsulting;
                        // Comma-joined names of all states that count as tried, which the client
                        // must reach before completing.
                        var shareMcTriedsStr = ToolConsultingTrialStateMixIn.GetTrieds().JoinStr(",", x => x.Name());
                        msg = string.Format(ResStr(3), shareMcTriedsStr, btnPrimary.Text);
                    } else if (Seq.IsMaker) {
                        msg = string.Format(ResStr(4), ToolConsultingTrialState.Share2McCDLoggerS.Name());
                    }
                    break;
                case ToolConsultingState.Approved:
                    if (Seq.IsClient)
                        msg = ResStr(5);
                    else if (Seq.IsMaker)
                        msg = string.Format(ResStr(6), ToolConsultingTrialState.Share2McCDLoggerS.Name());
                    break;
                case ToolConsultingState.Responded:
                    if (Seq.IsClient)
                        msg = ResStr(7);
                    else if (Seq.IsMaker)
                        msg = ResStr(8);
                    break;
                case ToolConsultingState.Shared:
                    if (Seq.IsClient) 
                        msg = ResStr(9);
                    else if (Seq.IsMaker)
                        msg = string.Format(ResStr(10), ProposalInfoView.CompleteButtonText);
                    break;
                case ToolConsultingState.Requested:
                    if (Seq.IsClient)
                        msg = ResStr(11);
                    else if (Seq.IsMaker)
                    {
                        isVisiblePipPage = true;
                        btnPrimary.Text = ResStr(12);
                        btnPrimary.Tag = (Action)StartConsulting;
                        msg = string.Format(ResStr(13), btnPrimary.Text);
                    }
                    break;
                case ToolConsultingState.Unrequested:
                    if (Seq.IsClient)
                    {
                        isVisiblePipPage = true;
                        btnPrimary.Text = ResStr(14);
                        btnPrimary.Tag = (Action)RequestConsulting;
                        msg = string.Format(ResStr(15), btnPrimary.Text);
                    }
                    break;
            }

            pnlMenu.Visible = isVisiblePipPage;
            lblMsg.Text = msg;
            // The add-tool bar appears only for the client before the consultation is requested.
            pnlBottom.Visible = Info.State == ToolConsultingState.Unrequested && Seq.IsClient;
            shareInfoView.Visible = Info.State == ToolConsultingState.Requested;

            shareInfoView.Draw();
            commonInfoView.Draw();
            // The view count is matched to the item count first, so Zip pairs each item id with a
            // view and a 1-based number; three items give the numbers 1, 2 and 3.
            ItemInfoViews.Resize(Info.Items.Count);
            foreach (var (id, view, no) in Info.Items.Zip(ItemInfoViews, ItemInfoViews.Count.Times(x => 1 + x)))
            {
                view.Init(Seq, id, no);
                view.BackColor = selItemInfoViews.ListBackColor;
                selItemInfoViews.SetListName(view, view.TabName);
                selItemInfoViews.SetListVisible(view, true);
            }
            // The selector is hidden when there are no items.
            selItemInfoViews.Visible = ItemInfoViews.Any();

            // On the IsShareMc side the mail settings, add-tool bar and primary button are all
            // disabled.
            btnRecipientMails.Enabled = Seq.IsShareMc.Not();
            pnlBottom.Enabled = Seq.IsShareMc.Not();
            pnlMenu.Enabled = Seq.IsShareMc.Not();
        }

        private void btnPrimary_Click(object sender, EventArgs e)
        {
            // If the Tag holds no Action, the click does nothing.
            btnPrimary.TagOrDefault<Action>()?.Invoke();
        }

        void RequestConsulting()
        {
            // Requesting needs at least one item. This check runs before the confirmation, and the
            // server update comes only after the confirmation, which the user can cancel.
            if (Info.Items.IsNullOrEmpty())
                Program.ThrowException(ResStr(16));
            MsgBox.Show(ResStr(17), Program.Name, MsgBoxButtons.OKCancel).IfNotOkThenCancel();
            Seq.UpdateInfoToServerForRequested();
            Draw();
            MsgBox.Show(ResStr(18), Program.Name);
        }

        void StartConsulting()
        {
            // Both sides must have approved. The share view's values are copied into Info before
            // the maker name and mail are checked, so those checks see what was just entered.
            if (Info.Client.Approved.Not() || Info.Maker.Approved.Not())
                Program.ThrowException(ResStr(19));

            shareInfoView.UpdateCtlToInfo();

            if (Info.Maker.UserName.IsNullOrWhiteSpace())
                Program.ThrowException(ResStr(20));
            if (Info.Maker.MailAddress.IsNullOrWhiteSpace())
                Program.ThrowException(ResStr(21));
            Seq.UpdateInfoToServerForStarted();
            Draw();
            MsgBox.Show(ResStr(22), Program.Name);
        }

        void CompleteConsulting()
        {
            // Completion requires every item's trial state to count as tried. The error message
            // lists the tried state names.
            if (
                Info.Items.All(x => x.Trial.State.IsTried()).Not()
            )
            {
                var msg = ToolConsultingTrialStateMixIn
                    .GetTrieds()
                    .JoinStr(",", x => x.Name());
                Program.ThrowException(string.Format(ResStr(23), msg));
            }

            // As with the other actions, the server update comes first, then a redraw, then the
            // confirmation message.
            Seq.UpdateInfoToServerForCompleted();
            Draw();
            MsgBox.Show(ResStr(24), Program.Name);
        }

        private void btnAddTool_Click(object sender, EventArgs e)
        {
            // Adding a tool opens a ToolPage with a fresh ToolConsultingCurrentInfo.
            NavigationFrame.Navigate(new ToolPage(new ToolConsultingCurrentInfo(), null));
        }

        private void ConsultingPage_Load(object sender, EventArgs e)
        {
            ScrollToEnd();
        }

        private void btnExcelWrite_Click(object sender, EventArgs e)
        {
            // The suggested file sits in the viewer's document path and is named from date and
            // time stamps joined by an underscore. The user may pick another file, and a null
            // result ends as a cancel.
            var file = (Program.Viewer.DocPath + "\\" + DateTime.Now.ToYYMMDD(true) + "_" + DateTime.Now.ToHHMMSS(true) + ".xlsx").ToFile();
            file = file.SelectWriteFileAndOpen(this.FindForm(), file.Extension);
            if (file == null)
                Program.ThrowCancel();
            Skin.Progress(ResStr(25), () => {
                ExcelEPPlus.Write(file.FullName, (wb) => {
                    // The first item reuses the workbook's first worksheet; later items add
                    // sheets. rowNo is passed by ref, so the item data continues two rows below
                    // wherever the common info ended; if the common info leaves rowNo at 5, the
                    // item starts at 7.
                    foreach (var (x, i) in ItemInfoViews.AndIndex())
                    {
                        var ws = i == 0 ? wb.Worksheets.First() : EPPlusMixIn.Add(wb.Worksheets, "");
                        ws.Cells.Style.Font.Name = Font.Name;
                        ws.Name = x.TabName;
                        var rowNo = 0;
                        commonInfoView.WriteExcel(ws, ref rowNo);
                        rowNo += 2;
                        x.WriteExcel(ws, ref rowNo);
                    }
                }).IfFalseThenException();
            });
        }

        private void btnRefresh_Click(object sender, EventArgs e)
        {
            // Reloads the info through Seq, then confirms with a toast.
            Seq.RefreshInfo();
            Toast.Show(ResStr(26));
        }

        /// <summary>
        /// Resource strings are looked up by this class name and a number.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ConsultingPage), no);

        private void selItemInfoViews_SelectionChanged(object sender, EventArgs e)
        {
            ScrollToEnd();
        }

        /// <summary>
        /// Does nothing when the selected control is not an ItemInfoView or nothing is selected.
        /// </summary>
        void ScrollToEnd() => (selItemInfoViews.SelectedControl as ItemInfoView)?.ScrollToEnd();

        private void btnRecipientMails_Click(object sender, EventArgs e)
        {
            Seq.ShowRecipientMailsConfig(this);
        }
    }
}
