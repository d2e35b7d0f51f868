using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// What the viewer records of a screen's use: when it was opened, how long it was the active
    /// window, its Japanese title. When a form whose UsageHistorySupport is on closes,
    /// FormClosedCommon fires (the viewer's usage history listens).
    /// </summary>
    public class FormExtensionInfo
    {
        /// <summary>Raised, with the info as sender, when any form carrying an info closes</summary>
        public static event EventHandler FormClosedCommon = delegate { };

        private readonly Stopwatch _active = new Stopwatch();

        public FormExtensionInfo(Form form)
        {
            Form = form;
            form.Load += (s, e) => LoadDate = DateTimeOffset.Now;
            form.Activated += (s, e) => _active.Start();
            form.Deactivate += (s, e) => _active.Stop();
            form.FormClosed += (s, e) =>
            {
                _active.Stop();
                FormClosedCommon(this, EventArgs.Empty);
            };
        }

        public Form Form { get; }

        /// <summary>Whether the usage history records this form</summary>
        public bool UsageHistorySupport { get; set; }

        /// <summary>The form's title in Japanese (the name under which its use is recorded); the form's own title when none is set</summary>
        public string TextJp { get => string.IsNullOrEmpty(_textJp) ? Form.Text : _textJp; set => _textJp = value; }
        private string _textJp;

        public DateTimeOffset LoadDate { get; private set; } = DateTimeOffset.Now;

        /// <summary>How long the form has been the active window</summary>
        public TimeSpan GetActiveTime() => _active.Elapsed;
    }
}
