using System;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// The window Skin.Progress shows while a long job runs: a message, a bar (a percentage in
    /// Value, or moving when the style is Marquee) and, when cancelable, a Cancel button that
    /// sets CancellationPending.
    /// </summary>
    public class ProgressForm : Form, ICancellationPending
    {
        private Label MessageLabel { get; } = new Label { Dock = DockStyle.Top, Height = 40, TextAlign = ContentAlignment.MiddleCenter };
        private ProgressBar Bar { get; } = new ProgressBar { Dock = DockStyle.Top, Height = 20, Minimum = 0, Maximum = 100 };
        private Button CancelButton2 { get; } = new Button { Text = "Cancel", Dock = DockStyle.Bottom, Height = 28 };

        public bool CancellationPending { get; private set; }

        public ProgressForm()
        {
            StartPosition = FormStartPosition.CenterScreen;
            ClientSize = new Size(360, 100);
            ShowInTaskbar = false;
            Controls.Add(CancelButton2);
            Controls.Add(Bar);
            Controls.Add(MessageLabel);
            CancelButton2.Text = ResString.GetStr("UI_ProgressForm", 1);
            CancelButton2.Click += (s, e) =>
            {
                CancellationPending = true;
                CancelButton2.Text = ResString.GetStr("UI_ProgressForm", 2);
            };
        }

        public string Message
        {
            get => MessageLabel.Text;
            set => MessageLabel.Text = value;
        }

        public ProgressFormBarStyle BarStyle
        {
            get => Bar.Style == ProgressBarStyle.Marquee ? ProgressFormBarStyle.Marquee : ProgressFormBarStyle.Continuous;
            set => Bar.Style = value == ProgressFormBarStyle.Marquee ? ProgressBarStyle.Marquee
                : value == ProgressFormBarStyle.Blocks ? ProgressBarStyle.Blocks : ProgressBarStyle.Continuous;
        }

        /// <summary>Percent done, 0 to 100</summary>
        public double Value
        {
            get => Bar.Value;
            set => Bar.Value = (int)Math.Max(0, Math.Min(100, value));
        }

        public bool CancelButtonVisible
        {
            get => CancelButton2.Visible;
            set => CancelButton2.Visible = value;
        }

        /// <summary>
        /// Shows a progress window (set up by setup) beside the caller's work, without waiting; it closes when the
        /// returned work is cancelled.
        /// </summary>
        public static AsyncWork ShowAsync(Action<ProgressForm> setup)
        {
            var form = new ProgressForm { CancelButtonVisible = false };
            setup(form);
            form.Show();
            var work = new AsyncWork();
            work.Start(() =>
            {
                while (!work.CancellationPending) System.Threading.Thread.Sleep(20);
                form.BeginInvoke((System.Action)form.Dispose);
            });
            return work;
        }
    }

    public static class ProgressFormMixIn
    {
        /// <summary>Turns the window into a plain bordered panel with no title bar</summary>
        public static void ChangeToBorderlessStyle(this Form form)
        {
            form.FormBorderStyle = FormBorderStyle.FixedSingle;
            form.ControlBox = false;
            form.Text = "";
        }
    }
}
