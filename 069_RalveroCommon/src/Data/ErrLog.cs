/*
 * Writes each error raised through Err.Common to this log while logging runs. It drops a repeat: a
 * message whose first line, ignoring spaces and case, matches the last written message within half
 * a second.
 */
using System;

namespace Ralvero.Common.Data
{
    using Ralvero.Common;

    public class ErrLog : Log
    {
        private DateTime LastMsgDate { get; set; }

        private string LastMsg { get; set; } = "";

        public ErrLog(string folder) : base(folder) { }

        public override void StartLog()
        {
            this.StartLog(false, false);
            Err.Common.ErrSet += this.Err_ErrSet;
        }

        public override void StopLog()
        {
            // Unsubscribing before the base log stops means no error is written after the log
            // closes.
            Err.Common.ErrSet -= this.Err_ErrSet;
            base.StopLog();
        }

        private void Err_ErrSet(object? sender, ErrSetEventArgs e)
        {
            var msg = e.Info.FullMsg;

            // 前Msg, 今回Msgが同一で0.5秒以内のMsgは排除
            var p1 = this.LastMsg.ReplaceCRLF("\n").Split('\n')[0].Replace(" ", "").ToUpper();
            var p2 = msg.ReplaceCRLF("\n").Split('\n')[0].Replace(" ", "").ToUpper();
            if (p1 == p2)
            {
                if ((DateTime.Now - this.LastMsgDate).TotalMilliseconds.Abs() <= 500)
                {
                    return;
                }
            }

            this.WriteLine(msg);

            // Only written messages update these, so the 500 ms window runs from the last message
            // written, not from the last one dropped.
            this.LastMsg = msg;
            this.LastMsgDate = DateTime.Now;
        }        
    }
}
