using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// The library's message box: the message, an icon and one button for each flag of
    /// <see cref="Buttons"/>; Show returns the flag of the button pressed (Cancel when closed).
    /// </summary>
    public class MsgBox : Form, IMsgBoxForm
    {
        private Label MessageLabel { get; } = new Label { AutoSize = true, MaximumSize = new Size(600, 0), Location = new Point(60, 20) };
        private PictureBox IconBox { get; } = new PictureBox { Location = new Point(16, 20), Size = new Size(32, 32) };
        private FlowLayoutPanel ButtonPanel { get; } = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 40, Padding = new Padding(6) };
        private MsgBoxButtons _buttons = MsgBoxButtons.OK;

        /// <summary>The button pressed, Cancel until one is</summary>
        public MsgBoxButtons Result { get; private set; } = MsgBoxButtons.Cancel;

        public MsgBox(string msg, string title)
        {
            Text = title ?? "";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            MinimizeBox = MaximizeBox = false;
            ShowInTaskbar = false;
            AutoSize = true;
            AutoSizeMode = AutoSizeMode.GrowAndShrink;
            MinimumSize = new Size(280, 140);
            Padding = new Padding(0, 0, 20, 10);
            MessageLabel.Text = msg ?? "";
            Controls.Add(MessageLabel);
            Controls.Add(IconBox);
            Controls.Add(ButtonPanel);
            Buttons = MsgBoxButtons.OK;
        }

        public string Message
        {
            get => MessageLabel.Text;
            set => MessageLabel.Text = value;
        }

        public MessageBoxIcon Icon2
        {
            set
            {
                IconBox.Image = value switch
                {
                    MessageBoxIcon.Error => SystemIcons.Error.ToBitmap(),
                    MessageBoxIcon.Warning => SystemIcons.Warning.ToBitmap(),
                    MessageBoxIcon.Question => SystemIcons.Question.ToBitmap(),
                    MessageBoxIcon.Information => SystemIcons.Information.ToBitmap(),
                    _ => null
                };
            }
        }

        public MsgBoxButtons Buttons
        {
            get => _buttons;
            set
            {
                _buttons = value;
                ButtonPanel.Controls.Clear();
                // Right to left, so the buttons stand in the flags' order from the left.
                foreach (var flag in Enum.GetValues(typeof(MsgBoxButtons)).Cast<MsgBoxButtons>().Where(IsSingle).Reverse())
                {
                    if ((value & flag) == 0) continue;
                    var button = new Button { Text = ButtonText(flag), AutoSize = true };
                    button.Click += (s, e) => { Result = flag; DialogResult = DialogResult.OK; Close(); };
                    ButtonPanel.Controls.Add(button);
                }
                ButtonPanel.Visible = value != MsgBoxButtons.None;
            }
        }

        /// <summary>The button's text from the string table (OK … Shutdown), else the flag's name</summary>
        private static string ButtonText(MsgBoxButtons flag)
        {
            var no = (int)Math.Round(Math.Log((int)flag, 2)) + 1;
            var text = no <= 9 ? ResString.GetStr("UI_MsgBoxButtons", no) : "";
            return string.IsNullOrEmpty(text) ? flag.ToString() : text;
        }

        private static bool IsSingle(MsgBoxButtons flag) => flag != 0 && (flag & (flag - 1)) == 0;

        /// <summary>Presses the leftmost button</summary>
        public void ClickFirstButton() => (ButtonPanel.Controls.Cast<Control>().LastOrDefault() as Button)?.PerformClick();

        public static MsgBoxButtons Show(string msg) => Show(msg, "");

        public static MsgBoxButtons Show(string msg, string title) => Show(msg, title, MsgBoxButtons.OK);

        public static MsgBoxButtons Show(string msg, string title, MsgBoxButtons buttons) =>
            Show(msg, title, buttons, MessageBoxIcon.None);

        public static MsgBoxButtons Show(string msg, string title, MsgBoxButtons buttons, MessageBoxIcon icon) =>
            Show(msg, title, buttons, icon, false);

        public static MsgBoxButtons ShowTopMost(string msg, string title, MsgBoxButtons buttons) =>
            Show(msg, title, buttons, MessageBoxIcon.None, true);

        private static MsgBoxButtons Show(string msg, string title, MsgBoxButtons buttons, MessageBoxIcon icon, bool topMost)
        {
            using (var box = new MsgBox(msg, title) { Buttons = buttons, TopMost = topMost })
            {
                box.Icon2 = icon;
                box.ShowDialog();
                return box.Result;
            }
        }
    }
}

namespace Ralvero.Common.Data
{
    using Ralvero.Common.UI;

    /// <summary>Tests of the button a message box returned</summary>
    public static class MsgBoxButtonsMixIn
    {
        public static bool IsOk(this MsgBoxButtons result) => result == MsgBoxButtons.OK;
        public static bool IsCancel(this MsgBoxButtons result) => result == MsgBoxButtons.Cancel;
        public static bool IsOk(this DialogResult result) => result == DialogResult.OK;
        public static bool IsNotOk(this DialogResult result) => result != DialogResult.OK;
        public static bool IsCancel(this DialogResult result) => result == DialogResult.Cancel;
        public static bool IsNotOk(this MsgBoxButtons result) => result != MsgBoxButtons.OK;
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
