/*
 * Shows a read-only list of calculation errors, grouped by section. The caller fills Errs before
 * the form is shown. On Load, Draw sets the text colours, and DrawMessagesForErrors then writes a
 * bold, underlined heading for each entry that has an error, followed by that entry's messages.
 * Every caption comes from the resource strings stored under this class's name.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.CalcCutConditionOnHob.Properties;

namespace EvlaTix.CalcCutConditionOnHob {
    public partial class ErrInfoFrm : KmDialogBase {
        /// <summary>
        /// Read only when Load fires, so it must be filled before the form is shown. An empty list
        /// leaves the message box blank.
        /// </summary>
        internal List<CalcHobConfigErrs> Errs { get; set; } = new List<CalcHobConfigErrs>();

        public ErrInfoFrm(): base() {
            InitializeComponent();

            // Design mode
            if (Program.IsDesignMode) return;
            
            // Initialization
            Gui.Init(this);

            // Change Font 
            this.ChangeFont();

            // Change TubIndex
            this.RefreshTabIndex();

            // Caption
            this.btnClose.Text = ResStr(3);
            this.lblErrorTitle.Text = ResStr(4);
            Text = ResStr(5);
        }

        private void btnClose_Click(object sender, EventArgs e) {
            // Closing always reports Cancel. No other result is ever set by this form.
            this.DialogResult = DialogResult.Cancel;
            this.Close();
        }

        private void ErrInfoFrm_Load(object sender, EventArgs e) {
            Draw();
        }

        private void Draw() {
            this.lblErrorTitle.ForeColor = System.Drawing.Color.Black;
            this.txtMsg.ForeColor = Gui.TextColor;

            DrawMessagesForErrors();
        }

        private void DrawMessagesForErrors() {
            var dic = new Dictionary<int, List<string>>();
            for (var i = 0; i < Errs.Count; i++) {
                var err = Errs[i];
                if (err.HasErr.Not())
                    continue;
                // The section number is the entry's 1-based position in Errs, not a count of
                // failing entries. If Errs[0] has no error and Errs[1] has one, the only heading
                // shows 2. Because each i is unique, Add never meets a duplicate key.
                var sectMark = i + 1;
                dic.Add(sectMark, err.ErrList);
            }

            // Draw messages for errors
            var defFont = txtMsg.SelectionFont;
            foreach (var (sectMark, errList) in dic) {
                txtMsg.SelectionFont = new Font(defFont.FontFamily, 16f, FontStyle.Bold | FontStyle.Underline);
                // Each SelectedText assignment inserts at the caret using the current
                // SelectionFont. Setting the font first styles only the segment that follows.
                txtMsg.SelectedText = ResStr(1).FormatStr(sectMark);
                txtMsg.SelectionFont = new Font(defFont, FontStyle.Regular);
                // Each message is formatted with resource 2 and a tab, and the messages are joined
                // by newlines. The extra "\n" below ends the section before the next heading.
                txtMsg.SelectedText = errList.Select(x => ResStr(2).FormatStr(x, "\t")).JoinStr("\n");
                txtMsg.SelectedText = "\n";
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ErrInfoFrm), no);
    }
}
