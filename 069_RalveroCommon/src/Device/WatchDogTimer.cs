/*
 * Detects a stalled signal. Refresh is called repeatedly with the current value, and when the
 * value stops changing for about TimeoutSec, IsErr turns true, ErrStart fires once and an optional
 * message box is shown. Setting Enabled to false keeps IsErr false, although the timestamps are
 * still tracked.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;


namespace Ralvero.Common.Device {
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class WatchDogTimer {
        public int Value { get; private set; }
        public double TimeoutSec { get; set; } //最大時間
        private DateTime ChangedDate { get; set; } //Value変化した時刻
        private DateTime HalfErrDate { get; set; } //HalfTimeoutSec見たときに動作していない場合
        public bool Enabled { get; set; } //有効かどうか
        private MsgBox ErrMsgBox { get; set; } //表示したエラーメッセージボックス
        public bool CanShowErrMsg { get; set; } //メッセージボックスを表示するかどうか
        public bool CanHideErrMsg { get; set; } //動作が戻ったらメッセージボックスを非表示にするかどうか
        public bool IsErr { get; private set; } //エラーかどうか
        public string ErrMsg { get; set; } //エラーメッセージ

        public event EventHandler ErrStart = (a, b) => { }; //エラー発生したとき

        public WatchDogTimer() {
            Value = 0;
            TimeoutSec = 3;
            ChangedDate = new DateTime();
            HalfErrDate = new DateTime();
            Enabled = true;
            ErrMsgBox = null;
            CanShowErrMsg = true;
            CanHideErrMsg = false;
            IsErr = false;
            ErrMsg = ResStr(1);
        }

        /// <summary>
        /// Lets a toggling flag serve as the value, converted to an int by To01.
        /// </summary>
        public void Refresh(bool value) {
            Refresh(value.To01());
        }

        public void Refresh(int value) {
            var tmpValue = Value;
            var tmpIsErr = IsErr;

            Value = value;

            // The first call stamps the time, so the starting value isn't treated as already
            // stale.
            if (tmpValue != Value || ChangedDate.IsDefault()) {
                ChangedDate = DateTime.Now;
            }
            // The check runs in two stages of half the timeout each. With TimeoutSec 3, a value
            // unchanged for over 1.5 s stamps HalfErrDate at that refresh, and IsErr turns true
            // once another 1.5 s has passed. That makes at least 3 s after the last change, and
            // longer if refreshes are sparse. Any change clears HalfErrDate.
            if ((DateTime.Now - ChangedDate).TotalSeconds > HalfTimeoutSec) {
                if (HalfErrDate.IsDefault()) {
                    HalfErrDate = DateTime.Now;
                }
            } else {
                HalfErrDate = new DateTime();
            }
            IsErr = Enabled && !HalfErrDate.IsDefault() && (DateTime.Now - HalfErrDate).TotalSeconds > HalfTimeoutSec;

            // A box is shown only while none is open, so a lasting error shows one box at a time.
            if (CanShowErrMsg && IsErr && ErrMsgBox == null) {
                ShowErrMsgBox();
            }
            if (CanHideErrMsg && !IsErr && ErrMsgBox != null) {
                HideErrMsgBox();
            }
            // Fires only on the change from no error to error, not on each refresh while the error
            // lasts.
            if (!tmpIsErr && IsErr) {
                ErrStart.Invoke(this, EventArgs.Empty);
            }
        }
        private double HalfTimeoutSec {
            get {
                return TimeoutSec / 2;
            }
        }

        private void ShowErrMsgBox() {
            ErrMsgBox = new MsgBox(ErrMsg, "Error", MsgBoxButtons.OK, MessageBoxIcon.Hand);
            ErrMsgBox.TopMost = true;

            // ErrMsgBox is cleared after Show returns, so an error that is still present can show
            // a new box on a later Refresh.
            new Action(() => {
                ErrMsgBox.Show();
                ErrMsgBox = null;
            }).Log(ErrMsg).Async().Invoke();
        }

        public void HideErrMsgBox() {
            Skin.ExceptionResult(() => {
                if (ErrMsgBox != null) {
                    ErrMsgBox.Close();
                }
            });
        }

        public bool ShowedErrMsg {
            get {
                return ErrMsgBox != null;
            }
        }

        private static string ResStr(int no) {
            return Program.ResStr.Get("WatchDogTimer", no);
        }
    }
}
