using System;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A read-only list of the messages a trace sender notifies, newest last; it listens while its
    /// window exists.
    /// </summary>
    [System.ComponentModel.ToolboxItem(false)]
    public class TraceView : UserControl
    {
        private readonly ITraceEventSender _sender;
        private readonly TextBox txtLog = new TextBox { Dock = DockStyle.Fill, Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Both, WordWrap = false };

        internal TraceView(ITraceEventSender sender)
        {
            _sender = sender;
            Controls.Add(txtLog);
            _sender.Notify += Sender_Notify;
        }

        public TraceView() : this(new TraceEventSender()) { }

        /// <summary>Most lines kept</summary>
        public int MaxLines { get; set; } = 1000;

        public string[] Lines => txtLog.Lines;

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            _sender.Start();
        }

        protected override void OnHandleDestroyed(EventArgs e)
        {
            _sender.Stop();
            base.OnHandleDestroyed(e);
        }

        private void Sender_Notify(string msg)
        {
            if (IsDisposed) return;
            if (InvokeRequired)
            {
                BeginInvoke(new Action<string>(Sender_Notify), msg);
                return;
            }
            var line = DateTime.Now.ToString("HH:mm:ss ") + (msg ?? "").Replace("\r\n", " ").Replace("\n", " ");
            var lines = txtLog.Lines;
            if (lines.Length >= MaxLines)
            {
                var kept = new string[MaxLines - 1];
                Array.Copy(lines, lines.Length - kept.Length, kept, 0, kept.Length);
                txtLog.Lines = kept;
            }
            txtLog.AppendText((txtLog.TextLength > 0 ? Environment.NewLine : "") + line);
        }
    }
}
