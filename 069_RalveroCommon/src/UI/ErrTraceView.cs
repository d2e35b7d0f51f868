/*
 * Forwards error messages to a TraceView. ErrTraceView hands its base an ErrTraceEventSender,
 * which subscribes to the static ErrSet and ErrMsgBoxShow events of Err.Common on Start and
 * unsubscribes on Stop. Both handlers pass through OnNotify, which drops near-duplicate messages.
 * TraceEventSender instead adds itself to Trace.Listeners and passes every written string to
 * Notify.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    [System.ComponentModel.TypeConverter(typeof(CommentPropertyConverter))]//该行的作用的使用该类的属性时会提示该属性下面的Comment
    public class ErrTraceView : TraceView
    {
        public ErrTraceView()
            :base(new ErrTraceEventSender())
        {
        }
    }

    class TraceEventSender : System.Diagnostics.TextWriterTraceListener, ITraceEventSender
    {
        /// <summary>
        /// The empty starting handler lets Write invoke Notify without a null check when nobody has
        /// subscribed.
        /// </summary>
        public event Action<string> Notify = msg => { };

        /// <summary>
        /// Keeps Start and Stop idempotent, so the listener is added to Trace.Listeners at most
        /// once and removed only if it was added.
        /// </summary>
        bool _Running;
        public void Start()
        {
            if (!_Running)
            {
                System.Diagnostics.Trace.Listeners.Add(this);
                _Running = true;
            }
        }
        public void Stop()
        {
            if (_Running)
            {
                System.Diagnostics.Trace.Listeners.Remove(this);
                _Running = false;
            }
        }


        public override void Write(string message)
        {
            this.Notify(message);
        }
        public override void WriteLine(string message)
        {
            this.Notify(message);
        }
    }

    internal class ErrTraceEventSender : ITraceEventSender
    {
        public event Action<string> Notify = msg => { };

        private string LastMsg { get; set; }
        private DateTime LastMsgDate { get; set; }
        public ErrTraceEventSender()
        {
            LastMsg = "";
            LastMsgDate = default(DateTime);
        }
        public void Start()
        {
            Ralvero.Common.Data.Err.Common.ErrSet += Common_ErrSet;
            Ralvero.Common.Data.Err.Common.ErrMsgBoxShow += Common_ErrMsgBoxShow;
        }
        public void Stop()
        {
            Ralvero.Common.Data.Err.Common.ErrSet -= Common_ErrSet;
            Ralvero.Common.Data.Err.Common.ErrMsgBoxShow -= Common_ErrMsgBoxShow;
        }

        void Common_ErrMsgBoxShow(object sender, ErrMsgBoxShowEventArgs e)
        {
            this.OnNotify(e.Msg);
        }

        void Common_ErrSet(object sender, Ralvero.Common.Data.ErrSetEventArgs e)
        {
            this.OnNotify(e.Info.FullMsg);
        }
        void OnNotify(string msg)
        {
            // Only the first line is compared, with spaces removed and case ignored, so "Disk
            // full\nat X" and "DISK  FULL" both give DISKFULL.
            string s1 = LastMsg.ReplaceCRLF("\n").Split('\n')[0].Replace(" ", "").ToUpper();
            string s2 = msg.ReplaceCRLF("\n").Split('\n')[0].Replace(" ", "").ToUpper();
            if (s1 == s2)
            {
                // The first message is never dropped, because LastMsgDate starts at DateTime's
                // minimum value; Abs keeps a clock set backwards inside the window.
                if (System.DateTime.Now.Subtract(this.LastMsgDate).TotalMilliseconds.Abs() <= 500)
                {
                    return;
                }
            }

            this.Notify(msg);
            // Only forwarded messages reset the window, so repeats at 0, 300 and 600 ms forward
            // the first and the third.
            LastMsg = msg;
            LastMsgDate = System.DateTime.Now;
        }
    }
}
