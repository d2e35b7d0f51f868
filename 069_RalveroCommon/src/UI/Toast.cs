using System;
using System.Linq;
using System.Drawing;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A short notice that shows itself without taking the focus and closes after a while: at the
    /// bottom of the owner form, else of the main screen.
    /// </summary>
    public class Toast : Form
    {
        private Label MessageLabel { get; } = new Label { AutoSize = true, ForeColor = Color.White, Padding = new Padding(16, 12, 16, 12) };
        private Timer CloseTimer { get; } = new Timer();

        protected Toast(string message, int msec, bool topMost)
        {
            FormBorderStyle = FormBorderStyle.None;
            StartPosition = FormStartPosition.Manual;
            ShowInTaskbar = false;
            TopMost = topMost;
            BackColor = Color.FromArgb(64, 64, 64);
            AutoSize = true;
            AutoSizeMode = AutoSizeMode.GrowAndShrink;
            MessageLabel.Text = message ?? "";
            MessageLabel.Click += (s, e) => Close();
            Controls.Add(MessageLabel);
            CloseTimer.Interval = Math.Max(1, msec);
            CloseTimer.Tick += (s, e) => Close();
        }

        protected override bool ShowWithoutActivation => true;

        /// <summary>The last toast shown (for tests and callers that close it early)</summary>
        public static Toast Last { get; private set; }

        public string Message => MessageLabel.Text;

        public static Toast Show(string message) => Show(null, message);

        public static Toast Show(IWin32Window owner, string message) => Show(owner, message, 2000, false);

        /// <summary>Shows the message for msec milliseconds over the owner (null: the main screen)</summary>
        public static Toast Show(IWin32Window owner, string message, int msec, bool topMost = false)
        {
            var ownerForm = owner as Form ?? (owner as Control)?.FindForm();
            // Called off the screens' thread (a worker's progress block), the toast is shown on the screens' thread:
            // a form shown, or a message loop run, on a second thread breaks Mono's windowing
            var uiForm = ownerForm ?? Application.OpenForms.Cast<Form>().FirstOrDefault(x => x.IsHandleCreated && !(x is ProgressForm) && !(x is Toast));
            if (uiForm != null && uiForm.InvokeRequired)
                return (Toast)uiForm.Invoke(new Func<Toast>(() => Show(owner, message, msec, topMost)));
            var toast = new Toast(message, msec, topMost);
            var size = toast.GetPreferredSize(Size.Empty);
            var area = ownerForm != null && ownerForm.Visible ? ownerForm.Bounds : Screen.PrimaryScreen.WorkingArea;
            toast.Location = new Point(area.Left + (area.Width - size.Width) / 2, area.Bottom - size.Height - 40);
            toast.FormClosed += (s, e) => toast.CloseTimer.Dispose();
            Last = toast;
            toast.CloseTimer.Start();
            // With no message loop on this thread (a console program), the toast runs one of its own for its time.
            // Mono reports none once a modal dialog has ended: a form of this thread shows that one runs.
            if (Application.MessageLoop || Application.OpenForms.Cast<Form>().Any(x => x.IsHandleCreated && !x.InvokeRequired)) toast.Show(); else Application.Run(toast);
            return toast;
        }
    }
}
