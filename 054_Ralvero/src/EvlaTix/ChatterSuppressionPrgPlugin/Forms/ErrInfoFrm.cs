/*
 * Shows either a list of errors or a confirmation summary for the entries in Errs, and the mode is
 * chosen once, when the form loads. Draw shows the matching title and button row, then appends
 * text to the read-only rich text box. In error mode only Close is shown, and it returns Cancel.
 * In confirm mode Back returns Cancel and Next returns OK.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;

using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Forms
{
    public partial class ErrInfoFrm : KMLib.Forms.KmDialogBase
    {
        /// <summary>
        /// Fill this before the form loads. An empty list gives confirm mode with no message
        /// sections.
        /// </summary>
        public List<PrgConditionErrs> Errs { get; set; } = new List<PrgConditionErrs>();

        private bool IsErrorDialogType { get; set; }

        public ErrInfoFrm()
        {
            InitializeComponent();

            // In the designer the styling and resource texts are skipped, so the placeholder texts
            // from InitializeComponent stay.
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            EvlaTix.KMLib.Controls.Gui.Init(this);
            Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
            Ralvero.Common.UI.ControlMixIn.RefreshTabIndex(this);

            btnClose.Text = ResStr(3);
            lblErrorTitle.Text = ResStr(4);

            lblConfirmTitle.Text = ResStr(17);
            btnBack.Text = ResStr(18);
            kmNext.Text = ResStr(19);
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void btnBack_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void kmNext_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.OK;
            Close();
        }

        private void ErrInfoFrm_Load(object sender, EventArgs e)
        {
            // Error mode is chosen when any entry has at least one message; otherwise the form is
            // a confirmation.
            IsErrorDialogType = Errs.Any(x => x.ErrList.Count != 0);

            Draw();
        }

        private void Draw()
        {
            Text = IsErrorDialogType ? ResStr(6) : ResStr(7);

            lblErrorTitle.ForeColor = lblConfirmTitle.ForeColor = System.Drawing.Color.Black;
            lblErrorTitle.Visible = IsErrorDialogType;
            lpErrorButtons.Visible = IsErrorDialogType;

            lblConfirmTitle.Visible = !IsErrorDialogType;
            lpConfirmButtons.Visible = !IsErrorDialogType;

            txtMsg.ForeColor = KMLib.Controls.Gui.TextColor;

            if (IsErrorDialogType)
            {
                DrawMessagesForErrors();
            }
            else
            {
                DrawMessagesForConfirms();
            }
        }

        private void DrawMessagesForErrors()
        {
            var dic = new Dictionary<int, List<string>>();

            for (int i = 0; i < Errs.Count; i++)
            {
                var errInfo = Errs[i];

                if (errInfo.HasErr.Not())
                    continue;

                // Keys keep the 1-based position in Errs. With three entries where only the second
                // has errors, the single header is formatted with 2.
                int no = i + 1;
                dic.Add(no, errInfo.ErrList);
            }

            var baseFont = txtMsg.SelectionFont;

            foreach (var (index, errList) in dic)
            {
                // SelectionFont set before SelectedText styles only the next inserted text. Each
                // insert lands at the caret, which then moves past it, so the sections build up in
                // order.
                txtMsg.SelectionFont = new System.Drawing.Font(baseFont.FontFamily, 16, System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Underline);
                txtMsg.SelectedText = string.Format(ResStr(1), index);
                txtMsg.SelectionFont = new System.Drawing.Font(baseFont, System.Drawing.FontStyle.Regular);

                txtMsg.SelectedText = errList.Select(x => string.Format(ResStr(2), x)).JoinStr("\n");
                txtMsg.SelectedText = "\n";
            }
        }

        private void DrawMessagesForConfirms()
        {
            var baseFont = txtMsg.SelectionFont;

            if (Errs.Any(x => x.ConfInfo.ExtendPrgNumbers.Any()))
            {
                txtMsg.SelectionFont = new System.Drawing.Font(baseFont, System.Drawing.FontStyle.Regular);
                txtMsg.SelectedText = string.Format(ResStr(20));

                // Writes one line per entry, including entries with no pairs. For example, entry 0
                // with pairs (100,9100) and (200,9200) gives index 1 and "100-9100,200-9200".
                txtMsg.SelectedText = Errs.Indexes().Select(ind => string.Format(ResStr(9), ind + 1, Errs[ind].ConfInfo.ExtendPrgNumbers.Select(x => $"{x.orgNumber}-{x.newNumber}").JoinStr(","))).JoinStr("\n");

                txtMsg.SelectedText = "\n";
            }

            if (Errs.Any(x => x.ConfInfo.HasOverLimitPrgNumber))
            {
                txtMsg.SelectionFont = new System.Drawing.Font(baseFont, System.Drawing.FontStyle.Regular);
                txtMsg.SelectedText = string.Format(ResStr(10));

                txtMsg.SelectedText = "\n";
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ErrInfoFrm", no);
    }
}
