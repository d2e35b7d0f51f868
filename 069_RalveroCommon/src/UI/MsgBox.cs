using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// The library's message box: the message, an icon and one button for each flag of
    /// <see cref="Buttons"/>; Show returns the flag of the button pressed (Cancel when closed,
    /// or the only button when there is just one).
    /// </summary>
    public class MsgBox
    {
        public MsgBox() : this("", "") { }

        public MsgBox(string text, string caption, MsgBoxButtons buttons = MsgBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.None)
        {
            Message = text ?? "";
            Title = caption ?? "";
            Buttons = buttons;
            // Question and Critical in the buttons pick the icon when none is given.
            Icon2 = icon != MessageBoxIcon.None ? icon
                : (buttons & MsgBoxButtons.Critical) != 0 ? MessageBoxIcon.Error
                : (buttons & MsgBoxButtons.Question) != 0 ? MessageBoxIcon.Question : icon;
        }

        public string Message { get; set; }
        public string Title { get; set; }
        public MsgBoxButtons Buttons { get; set; }
        public MessageBoxIcon Icon2 { get; set; }
        public bool TopMost { get; set; }
        public Font MessageFont { get; set; }
        public Color BackColor { get; set; } = Color.Empty;
        /// <summary>The width of each button; 0 sizes it to its text</summary>
        public int ButtonWidth { get; set; }

        /// <summary>The button pressed, set when the box closes</summary>
        public MsgBoxButtons Result { get; private set; } = MsgBoxButtons.Cancel;

        /// <summary>Raised when the box's window has closed</summary>
        public event FormClosedEventHandler FormClosed = (s, e) => { };

        private System.Collections.Generic.Dictionary<MsgBoxButtons, string> ButtonTexts { get; } = new System.Collections.Generic.Dictionary<MsgBoxButtons, string>();
        private MsgBoxForm Form { get; set; }

        /// <summary>Gives a button another text than the string table's</summary>
        public void SetButtonText(MsgBoxButtons button, string text) => ButtonTexts[button] = text;

        /// <summary>Shows the box modally and returns the button pressed</summary>
        public MsgBoxButtons Show()
        {
            using (var form = new MsgBoxForm(this))
            {
                Form = form;
                form.FormClosed += (s, e) => FormClosed(this, e);
                form.ShowDialog();
                Form = null;
                Result = form.ButtonMenu.Result;
                return Result;
            }
        }

        /// <summary>Closes the open box from any thread; Result stays Cancel</summary>
        public void Close()
        {
            var form = Form;
            if (form == null || form.IsDisposed) return;
            if (form.InvokeRequired) form.BeginInvoke(new Action(form.Close));
            else form.Close();
        }

        public static MsgBoxButtons Show(string text, string caption = "", MsgBoxButtons buttons = MsgBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.None) =>
            new MsgBox(text, caption, buttons, icon).Show();

        public static MsgBoxButtons ShowTopMost(string text, string caption = "", MsgBoxButtons buttons = MsgBoxButtons.OK, MessageBoxIcon icon = MessageBoxIcon.None) =>
            new MsgBox(text, caption, buttons, icon) { TopMost = true }.Show();

        /// <summary>The window of a message box</summary>
        internal class MsgBoxForm : Form, IMsgBoxForm
        {
            private Label MessageLabel { get; } = new Label { AutoSize = true, MaximumSize = new Size(600, 0), Location = new Point(60, 20) };
            private PictureBox IconBox { get; } = new PictureBox { Location = new Point(16, 20), Size = new Size(32, 32) };
            internal MsgBoxButtonMenu ButtonMenu { get; } = new MsgBoxButtonMenu { Dock = DockStyle.Bottom, Height = 44, Padding = new Padding(6) };

            public MsgBoxForm(MsgBox box)
            {
                Text = box.Title;
                FormBorderStyle = FormBorderStyle.FixedDialog;
                StartPosition = FormStartPosition.CenterScreen;
                MinimizeBox = MaximizeBox = false;
                ShowInTaskbar = false;
                TopMost = box.TopMost;
                if (!box.BackColor.IsEmpty) BackColor = box.BackColor;
                MessageLabel.Text = box.Message;
                if (box.MessageFont != null) MessageLabel.Font = box.MessageFont;
                IconBox.Image = box.Icon2 switch
                {
                    MessageBoxIcon.Error => SystemIcons.Error.ToBitmap(),
                    MessageBoxIcon.Warning => SystemIcons.Warning.ToBitmap(),
                    MessageBoxIcon.Question => SystemIcons.Question.ToBitmap(),
                    MessageBoxIcon.Information => SystemIcons.Information.ToBitmap(),
                    _ => null
                };
                if (IconBox.Image == null) MessageLabel.Left = 20;
                Controls.Add(MessageLabel);
                Controls.Add(IconBox);
                Controls.Add(ButtonMenu);
                ButtonMenu.ButtonWidth = box.ButtonWidth;
                foreach (var pair in box.ButtonTexts) ButtonMenu.SetButtonText(pair.Key, pair.Value);
                ButtonMenu.Init(box.Buttons);
                ButtonMenu.Visible = ButtonMenu.Buttons.Any();
                ButtonMenu.ButtonClick += (s, e) => Close();
            }

            /// <summary>Laid out by hand once the window exists: the message (and icon) above, the button row below</summary>
            protected override void OnLoad(EventArgs e)
            {
                base.OnLoad(e);
                var text = MessageLabel.GetPreferredSize(new Size(600, 0));
                int buttonsWidth = ButtonMenu.Buttons.Sum(b => b.Width + b.Margin.Horizontal) + ButtonMenu.Padding.Horizontal;
                int width = Math.Max(280, Math.Max(MessageLabel.Left + text.Width + 20, buttonsWidth + 20));
                int height = Math.Max(MessageLabel.Top + text.Height, IconBox.Image == null ? 0 : IconBox.Bottom) + 16 + (ButtonMenu.Visible ? ButtonMenu.Height : 0);
                ClientSize = new Size(width, height);
            }

            /// <summary>Presses the leftmost button</summary>
            public void ClickFirstButton() => ButtonMenu.Buttons.FirstOrDefault()?.PerformClick();
        }
    }
}

namespace Ralvero.Common.Data
{
    using Ralvero.Common.UI;

    /// <summary>Tests of the button a message box returned</summary>
    public static class MsgBoxButtonsMixIn
    {
        /// <summary>OK, or Yes of a Yes/No box (the callers ask YesNo boxes with IsOk)</summary>
        public static bool IsOk(this MsgBoxButtons result) => result == MsgBoxButtons.OK || result == MsgBoxButtons.Yes;
        /// <summary>Cancel, or No of a Yes/No box (the callers ask YesNo boxes with IsCancel too)</summary>
        public static bool IsCancel(this MsgBoxButtons result) => result == MsgBoxButtons.Cancel || result == MsgBoxButtons.No;
        public static bool IsOk(this DialogResult result) => result == DialogResult.OK || result == DialogResult.Yes;
        public static bool IsNotOk(this DialogResult result) => !result.IsOk();
        public static bool IsCancel(this DialogResult result) => result == DialogResult.Cancel;
        public static bool IsNotOk(this MsgBoxButtons result) => !result.IsOk();
        /// <summary>One of the buttons given was pressed</summary>
        public static bool Any(this MsgBoxButtons result, MsgBoxButtons buttons) => (result & buttons) != 0;
        /// <summary>Ends the current job as cancelled unless OK was pressed</summary>
        public static void IfNotOkThenCancel(this MsgBoxButtons result)
        {
            if (result.IsNotOk()) Err.Common.ThrowCancel();
        }
        public static void IfNotOkThenCancel(this DialogResult result)
        {
            if (result.IsNotOk()) Err.Common.ThrowCancel();
        }
    }
}
