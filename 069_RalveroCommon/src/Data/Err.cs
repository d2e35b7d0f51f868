using System;
using System.Diagnostics.CodeAnalysis;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace Ralvero.Common.Data.Err
{
    /// <summary>
    /// The program-wide error state: the last error set, the events that tell of it, and the
    /// throw helpers that turn it into an exception. A blank message stands for a cancel.
    /// </summary>
    public static class Common
    {
        private static readonly object LockObj = new object();

        /// <summary>The last error set, null before any</summary>
        public static ErrInfo LastErr { get; private set; }

        /// <summary>Full text of the last error, "" for none or a cancel</summary>
        public static string FullMsg => LastErr?.FullMsg ?? "";

        internal static event EventHandler<ErrSetEventArgs> ErrSet;
        internal static event EventHandler<ErrMsgBoxShowEventArgs> ErrMsgBoxShow;

        public static void SetErr(string msg) => SetErr("", msg, null);
        public static void SetErr(this Exception ex) => SetErr("", "", ex);
        public static void SetErr(string category, string msg) => SetErr(category, msg, null);
        public static void SetErr(string category, Exception ex) => SetErr(category, "", ex);

        /// <summary>Records the error, logs it and raises ErrSet</summary>
        public static void SetErr(string category, string msg, Exception ex)
        {
            // A cancel is not an error: it is recorded as such.
            if (ex is OperationCanceledException) { SetCancel(); return; }
            var info = new ErrInfo(category ?? "", msg ?? "", ex);
            lock (LockObj) LastErr = info;
            if (!info.IsCancel) Log.Add(info.FullMsg, true);
            ErrSet?.Invoke(null, new ErrSetEventArgs(info));
        }

        /// <summary>Records a cancel: the last error becomes a blank one</summary>
        public static void SetCancel()
        {
            lock (LockObj) LastErr = new ErrInfo("", "", null);
        }

        /// <summary>Throws the last error set (a cancel when it was one)</summary>
        [DoesNotReturn]
        public static void ThrowException()
        {
            var info = LastErr;
            if (info == null || info.IsCancel) ThrowCancel();
            throw new Exception(info.FullMsg, info.Exception);
        }

        [DoesNotReturn]
        public static void ThrowException(string msg) => ThrowException("", msg);

        [DoesNotReturn]
        public static void ThrowException(Exception ex, string msg = "")
        {
            SetErr("", msg, ex);
            throw new Exception(FullMsg, ex);
        }

        [DoesNotReturn]
        public static void ThrowException(string category, string msg)
        {
            SetErr(category, msg);
            throw new Exception(FullMsg);
        }

        /// <summary>Ends the current job as cancelled</summary>
        [DoesNotReturn]
        public static void ThrowCancel()
        {
            SetCancel();
            throw new OperationCanceledException();
        }

        public static MsgBoxButtons ShowErrMsgBox(Exception ex, MsgBoxButtons buttons = MsgBoxButtons.OK)
        {
            if (ex is OperationCanceledException) return MsgBoxButtons.Cancel;
            return ShowErrMsgBox(ex.FormattedMessage(), buttons);
        }

        /// <summary>Shows the message as an error box; a blank one (a cancel) shows nothing</summary>
        public static MsgBoxButtons ShowErrMsgBox(string msg, MsgBoxButtons buttons = MsgBoxButtons.OK)
        {
            if (string.IsNullOrWhiteSpace(msg)) return MsgBoxButtons.Cancel;
            ErrMsgBoxShow?.Invoke(null, new ErrMsgBoxShowEventArgs(msg));
            return MsgBox.Show(msg, "Error", buttons, MessageBoxIcon.Error);
        }

        /// <summary>Shows the last error set</summary>
        public static MsgBoxButtons ShowErrMsgBox() => ShowErrMsgBox(FullMsg);
    }
}
