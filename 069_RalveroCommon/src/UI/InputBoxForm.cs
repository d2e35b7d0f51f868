using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>The window of <see cref="InputBox"/>: the message, the text box and the button row</summary>
    internal class InputBoxForm : DialogBase
    {
        internal readonly Panel pnlMsgOuter = new Panel { Dock = DockStyle.Top, Height = 40 };
        internal readonly Label lblMsg = new Label { AutoSize = true, Location = new Point(0, 5), MaximumSize = new Size(800, 0) };
        internal readonly TextBox txtInput = new TextBox { Dock = DockStyle.Top };
        internal readonly MsgBoxButtonMenu ButtonMenu = new MsgBoxButtonMenu { Dock = DockStyle.Bottom, Height = 44, Padding = new Padding(0, 8, 0, 0) };

        public InputBoxForm()
        {
            Padding = new Padding(12);
            ClientSize = new Size(560, 130);
            FormBorderStyle = FormBorderStyle.Sizable;
            StartPosition = FormStartPosition.CenterScreen;
            pnlMsgOuter.Controls.Add(lblMsg);
            Controls.Add(ButtonMenu);
            Controls.Add(txtInput);
            Controls.Add(pnlMsgOuter);
            txtInput.TextChanged += (s, e) => UpdateOkEnabled();
            ButtonMenu.ButtonClick += (s, e) => UpdateOkEnabled();
            Shown += (s, e) =>
            {
                UpdateOkEnabled();
                txtInput.Focus();
                txtInput.SelectAll();
            };
            Activated += (s, e) => TopMost = TopMostFlag;
        }

        /// <summary>Whether the box stays on top of other windows</summary>
        public bool TopMostFlag { get; set; }

        /// <summary>Whether OK may be pressed with the text empty</summary>
        public bool EmptyEnabled { get; set; } = true;

        private void UpdateOkEnabled()
        {
            var ok = ButtonMenu.Buttons.FirstOrDefault(b => ((MsgBoxButtons)b.Tag).IsOk());
            if (ok != null) ok.Enabled = EmptyEnabled || txtInput.Text.Length > 0;
        }

        protected override bool ProcessDialogKey(Keys keyData)
        {
            if (keyData == Keys.Enter && txtInput.Focused)
            {
                var ok = ButtonMenu.Buttons.FirstOrDefault(b => ((MsgBoxButtons)b.Tag).IsOk());
                if (ok != null && ok.Enabled) ok.PerformClick();
                return true;
            }
            if (keyData == Keys.Escape)
            {
                ButtonMenu.ClickButton(MsgBoxButtons.Cancel);
                return true;
            }
            return base.ProcessDialogKey(keyData);
        }
    }
}
