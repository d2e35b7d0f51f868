using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// The button row of the library's dialogs: one button for each flag of the buttons given to Init,
    /// in the flags' order from the left; Result is the flag of the button pressed (Cancel until one is,
    /// or the only button when there is just one).
    /// </summary>
    public class MsgBoxButtonMenu : UserControl
    {
        private FlowLayoutPanel Panel { get; } = new FlowLayoutPanel { Dock = DockStyle.Fill, FlowDirection = FlowDirection.RightToLeft, WrapContents = false };
        private Dictionary<MsgBoxButtons, string> ButtonTexts { get; } = new Dictionary<MsgBoxButtons, string>();

        public MsgBoxButtonMenu()
        {
            Controls.Add(Panel);
            Height = 40;
        }

        /// <summary>Raised after a button is pressed, Result holding its flag</summary>
        public event EventHandler ButtonClick = (s, e) => { };

        public MsgBoxButtons Result { get; private set; } = MsgBoxButtons.Cancel;

        /// <summary>Whether the rightmost button, not the leftmost, has the focus first</summary>
        public bool BeginFocusButtonIsRight { get; set; }

        /// <summary>The width of each button; 0 sizes it to its text</summary>
        public int ButtonWidth { get; set; }

        public IEnumerable<Button> Buttons => Panel.Controls.Cast<Button>().Reverse();

        public void SetButtonText(MsgBoxButtons button, string text)
        {
            ButtonTexts[button] = text;
            var btn = Buttons.FirstOrDefault(b => (MsgBoxButtons)b.Tag == button);
            if (btn != null) btn.Text = text;
        }

        public void Init(MsgBoxButtons buttons)
        {
            Panel.Controls.Clear();
            var flags = ButtonFlags;
            // Only modifiers (Question, Critical, …) given: the box still gets its OK button.
            if (buttons != MsgBoxButtons.None && !flags.Any(f => (buttons & f) != 0)) buttons |= MsgBoxButtons.OK;
            // Right to left, so the buttons stand in the flags' order from the left.
            foreach (var flag in Enumerable.Reverse(flags))
            {
                if ((buttons & flag) == 0) continue;
                var button = new Button { Text = ButtonTexts.TryGetValue(flag, out var text) ? text : ButtonText(flag), Tag = flag, Height = 30 };
                if (ButtonWidth > 0) button.Width = ButtonWidth;
                else button.Width = Math.Max(90, TextRenderer.MeasureText(button.Text, button.Font).Width + 20);
                button.Click += (s, e) => ClickButton(flag);
                Panel.Controls.Add(button);
            }
            var list = Buttons.ToList();
            Result = list.Count == 1 ? (MsgBoxButtons)list[0].Tag : MsgBoxButtons.Cancel;
            var first = (buttons & MsgBoxButtons.CancelDefault) != 0 ? list.FirstOrDefault(b => (MsgBoxButtons)b.Tag == MsgBoxButtons.Cancel)
                : BeginFocusButtonIsRight ? list.LastOrDefault() : list.FirstOrDefault();
            if (first != null) first.TabIndex = -1;
            first?.Select();
        }

        /// <summary>Presses the button of the flag: Result becomes it and ButtonClick is raised</summary>
        public void ClickButton(MsgBoxButtons button)
        {
            Result = button;
            ButtonClick(this, EventArgs.Empty);
        }

        /// <summary>The button's text from the string table (OK … Shutdown), else the flag's name</summary>
        internal static string ButtonText(MsgBoxButtons flag)
        {
            var no = (int)Math.Round(Math.Log((int)flag, 2)) + 1;
            var text = no <= 9 ? ResString.GetStr("UI_MsgBoxButtons", no) : "";
            return string.IsNullOrEmpty(text) ? flag.ToString() : text;
        }

        /// <summary>The flags that are buttons, in their order from the left, Cancel last (Question, Critical and CancelDefault are not buttons)</summary>
        private static readonly MsgBoxButtons[] ButtonFlags =
        {
            MsgBoxButtons.OK, MsgBoxButtons.Yes, MsgBoxButtons.No, MsgBoxButtons.Abort, MsgBoxButtons.Retry, MsgBoxButtons.Ignore,
            MsgBoxButtons.Reboot, MsgBoxButtons.Shutdown, MsgBoxButtons.Continue, MsgBoxButtons.Close, MsgBoxButtons.Help, MsgBoxButtons.Cancel
        };
    }
}
