/*
 * Simulates a DIO device with a DioDebugForm window, for testing without hardware. Open starts a
 * worker thread that creates the form, publishes it in Frm and pumps window messages until
 * cancelled; Open blocks until Frm is set, and every bit call then reads or writes the form's
 * states. Interrupts are emulated by polling: SetInterrupt records a mode and last state per input
 * bit and starts a 10 ms timer, whose handler compares each bit with its stored state and raises
 * the base-class notification on a rising or falling change. Close stops the timer before ending
 * the form thread.
 */
using System;
using System.Collections.Generic;
using System.Timers;
using System.Threading;
using System.Windows.Forms;

using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// 汎用入出力をDIOと同じように使用するデバイスクラス
    /// </summary>
    public class DioForDebugForm : DioBase
    {
        #region クラス

        /// <summary>
        /// 割り込み情報のクラス
        /// </summary>
        private class InterruptData
        {
            /// <summary>
            /// 割り込みモード
            /// </summary>
            public DioInterruptMode Mode;
            /// <summary>
            /// 状態(前回状態)
            /// </summary>
            public bool On;
        }

        #endregion

        #region プロパティ

        /// <summary>
        /// 使用するDioForDebugFormフォームのプロパティ
        /// </summary>
        private DioDebugForm Frm { get; set; }

        /// <summary>
        /// 使用するスレッドクラス
        /// </summary>
        private AsyncWork Work { get; set; }

        /// <summary>
        /// タイトルとして表示する名前
        /// </summary>
        private string Name { get; set; }

        #endregion

        #region 変数

        /// <summary>
        /// Registered input bits with their edge mode and last seen state. It is also the lock
        /// object shared by SetInterrupt and the timer handler, which run on different threads.
        /// </summary>
        private Dictionary<short, InterruptData> _InterruptDatas = new Dictionary<short, InterruptData>();

        /// <summary>
        /// Created by the first SetInterrupt while open and disposed by Close. The timer handler
        /// compares itself with this field to decide whether to restart.
        /// </summary>
        private System.Timers.Timer _Timer;

        #endregion

        #region 関数

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public DioForDebugForm()
            : this("")
        {
        }

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="name">タイトルとして表示する名前</param>
        public DioForDebugForm(string name)
        {
            Program.Init();
            // Frm starts null, so IsOpen is false and bit calls fail until Open has run.
            Frm = null;
            Name = name;
        }

        #region デバイス操作関数

        /// <summary>
        /// デバイスを開く
        /// </summary>
        /// <param name="deviceName"></param>
        /// <returns>デバイスを開けたか</returns>
        public override bool Open(string deviceName)
        {
            // 使用したクラスを初期化する
            Close();
            _Timer = null;
            // Close has already disposed any timer. The registrations are cleared so a reopened
            // device starts without interrupts.
            _InterruptDatas.Clear();

            // ログを書く
            AddLog("Open START");

            // スレッドを開始する
            Work = new AsyncWork();
            // The form is created on its own thread, which runs its own message loop below.
            Work.Start(new Action(DoWork));

            // フォームが開くまで待つ
            while (Frm == null)
            {
                // 10ms待つ
                Thread.Sleep(10);
            }

            // Reached only after the worker thread has published Frm.
            return true;
        }

        /// <summary>
        /// スレッド処理
        /// </summary>
        /// <remarks>
        /// フォームの表示処理。別スレッドとして動作する
        /// </remarks>
        private void DoWork()
        {
            // スレッド名を付ける
            ThreadMixIn.SetName(Thread.CurrentThread, "DioDebugForm");

            // フォームを開く
            try
            {
                DioDebugForm frm = new DioDebugForm();

                // 親インスタンスのメンバーをセットする
                frm.Dio = this;
                // The form receives this device and the display name given to the constructor.
                frm.Name = Name;

                // 表示処理(デバッグ時は表示しない)
                if (IsDebug.Not())
                {
                    // In debug mode the form exists but is never shown, so IsOpen is still true.
                    frm.Show();
                }

                // Set only after the form is configured, since Open's wait loop treats a non-null
                // Frm as ready.
                Frm = frm;

                // 破棄要求があるまでループ
                while (Work.CancellationPending.Not())
                {
                    // 1ms待つ
                    Thread.Sleep(1);
                    // UIイベント処理
                    Application.DoEvents();
                }

                // 非表示処理(デバッグ時は表示しない)
                if (IsDebug.Not())
                {
                    // Until here, DoEvents on this thread kept the shown form processing its
                    // messages, checking for cancellation about every millisecond.
                    Frm.Close();
                }
            }
            finally
            {
                // Cleared on any exit, including an exception, so IsOpen turns false once the form
                // thread ends.
                Frm = null;
            }
        }

        /// <summary>
        /// デバイスを閉じる
        /// </summary>
        /// <returns>デバイスを閉じれたか</returns>
        public override bool Close()
        {
            // 割り込み
            if (_Timer != null)
            {
                // Disabled and disposed first so the timer stops queuing ticks before the form
                // thread is ended.
                _Timer.Enabled = false;
                _Timer.Dispose();
                // Nulling the field also stops a tick already in progress from re-enabling this
                // timer.
                _Timer = null;
            }

            // フォームを開いていれば
            if (Frm != null)
            {
                // ログを書く
                AddLog("Close START");

                // 終了要求をセットし、2000ms待つ
                Work.CancelAndWait(false, 2000);

                // 破棄を要求し、2000ms待つ
                Work.CancelAndWait(true, 2000);
                
                // スレッドのインスタンスを破棄する
                Work = null;
            }

            // Work is only cancelled and dropped when a form was open; otherwise Close does
            // nothing more.
            return true;
        }

        #endregion

        #region 入出力関数

        /// <summary>
        /// 指定した入力ビットがOnかどうかを調べる。
        /// </summary>
        /// <param name="bit">入力ビット</param>
        /// <param name="on">ビットがOnかどうか(呼出し側でインスタンスの初期化は不要)</param>
        /// <param name="writeLog">ログ書込みを行うか(規定値：TRUE)</param>
        /// <returns>実行結果</returns>
        public override bool InputBit(short bit, out bool on, bool writeLog = true)
        {
            on = false;

            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // デバイスを使用する
            if (IsDebug.Not())
            {
                // Inputs come from the state held by the form; debug mode leaves on false.
                on = Frm.GetInState(bit);
            }

            // ログを書く
            if (writeLog)
            {
                AddLog(string.Format("IN{0}={1}", bit, on ? "ON" : "OFF"));
            }

            return true;
        }

        /// <summary>
        /// 指定した出力ビットを操作する
        /// </summary>
        /// <param name="bit">出力ビット</param>
        /// <param name="on">ビットをOnにするか</param>
        /// <param name="writeLog">ログ書込みを行うか</param>
        /// <returns>実行結果</returns>
        public override bool OutputBit(short bit, bool on, bool writeLog = true)
        {
            // ログを書く
            if (writeLog)
            {
                // Logged before the open check, so a request on a closed device is still logged.
                AddLog(string.Format("OUT{0}={1}", bit, on ? "ON" : "OFF"));
            }

            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // デバイスを使用する
            if (IsDebug.Not())
            {
                // The form stores the new output state; debug mode skips this but reports success.
                Frm.SetOutState(bit, on);
            }

            return true;
        }

        /// <summary>
        /// 指定した出力ビットがOnかどうかを調べる
        /// </summary>
        /// <param name="bit">出力ビット</param>
        /// <param name="on">ビットがOnかどうか(呼出し側でインスタンスの初期化は不要)</param>
        /// <param name="writeLog">ログ書込みを行うか</param>
        /// <returns>実行結果</returns>
        public override bool EchoBackBit(short bit, out bool on, bool writeLog = true)
        {
            on = false;
            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // デバイスを使用する
            if (IsDebug.Not())
            {
                // Reads the output state held by the form, which OutputBit sets.
                on = Frm.GetOutState(bit);
            }

            // ログを書く
            if (writeLog)
            {
                AddLog(string.Format("Echo{0}={1}", bit, on ? "ON" : "OFF"));
            }

            return true;
        }      

        #endregion

        #region 割り込み設定関数

        /// <summary>
        /// 入力ビットの割り込みモードを設定する
        /// </summary>
        /// <param name="bit">入力ビット</param>
        /// <param name="mode">割り込みモード</param>
        /// <returns>実行結果</returns>
        public override bool SetInterrupt(short bit, DioInterruptMode mode)
        {
            // ログを書く
            AddLog(string.Format("SetInterrupt IN{0}={1}", bit, mode.ToString()));

            // 未オープンの場合はFalseを返す
            if (ChkOpen().Not())
            {
                return false;
            }

            // Timerが無ければ作成して開始する
            if (_Timer == null)
            {
                // 10ms
                _Timer = new System.Timers.Timer(10);
                // Elapsed runs on a thread-pool thread, not the form thread, which is why
                // _InterruptDatas is locked.
                _Timer.Elapsed += _Timer_Elapsed;
                _Timer.Enabled = true;
            }

            lock (_InterruptDatas)
            {
                // 割り込みモードを削除する
                if (_InterruptDatas.ContainsKey(bit))
                {
                    // Any earlier registration for the bit is dropped first, so passing None
                    // simply unregisters it.
                    _InterruptDatas.Remove(bit);
                }

                // 新たに追加する場合には
                if (mode != DioInterruptMode.None)
                {
                    // A new entry is seeded with the current input so the first tick compares
                    // against a real state and raises no edge from the initial value.
                    InterruptData data = new InterruptData { Mode = mode };

                    // 現在の値を取得する
                    if (InputBit(bit, out data.On, false).Not())
                    {
                        // If the read fails the bit stays unregistered, because its old entry was
                        // already removed.
                        return false;
                    }
                    
                    _InterruptDatas.Add(bit, data);
                }
            }

            return true;
        }

        /// <summary>
        /// 割り込み入力ビットの変化を監視するTimer処理
        /// </summary>
        /// <param name="sender">イベントが発生させたオブジェクト</param>
        /// <param name="e">Timerイベント引数</param>
        private void _Timer_Elapsed(object sender, System.Timers.ElapsedEventArgs e)
        {
            // The sender, not _Timer, is used because Close may null or replace the field while
            // this handler runs.
            System.Timers.Timer timer = (System.Timers.Timer)sender;
            try
            {
                // Paused while the handler runs so ticks do not overlap. The finally block
                // restarts it on every exit path unless Close has released it.
                timer.Enabled = false;

                // Frmが開いていないなら実施しない
                if(ChkOpen().Not())
                {
                    // Returning here still runs the finally block below.
                    return;
                }

                // Holding the lock keeps SetInterrupt from adding or removing bits while they are
                // enumerated.
                lock (_InterruptDatas)
                {
                    // すべての割り込み入力ビットを調べる
                    foreach (short bit in _InterruptDatas.Keys)
                    {
                        // Changing data.On inside the loop is allowed because only the entry's
                        // field changes, not the dictionary. With mode Rise|Fall and stored On
                        // false, a read of true raises Rise; a later read of false raises Fall.
                        // The log line shows the registered mode, while the notification carries
                        // the detected edge.
                        InterruptData data = _InterruptDatas[bit];

                        // 現在の値を取得する
                        bool on;
                        if (InputBit(bit, out on, false).Not())
                        {
                            // A failed read skips the bit and keeps its stored state, so the edge
                            // is judged on the next successful read.
                            continue;
                        }

                        // 立ち上がりでOn
                        if ((data.Mode & DioInterruptMode.Rise) != DioInterruptMode.None
                            && data.On.Not()
                            && on)
                        {
                            // ログを書く
                            AddLog(string.Format("NotifyInterrupt IN{0}={1}", bit, data.Mode.ToString()));
                            // 親クラスへ通知する
                            OnNotifyInterrupt(bit, DioInterruptMode.Rise);
                        }
                        // 立ち下がりでOn
                        if ((data.Mode & DioInterruptMode.Fall) != DioInterruptMode.None
                            && data.On
                            && on.Not())
                        {
                            // ログを書く
                            AddLog(string.Format("NotifyInterrupt IN{0}={1}", bit, data.Mode.ToString()));
                            // 親クラスへ通知する
                            OnNotifyInterrupt(bit, DioInterruptMode.Fall);
                        }

                        // 値を保存する
                        data.On = on;
                    }
                }
            }
            finally
            {
                // Restarted only if this is still the current timer; after Close, or once a new
                // timer exists, this one stays stopped.
                if (timer == _Timer)
                {
                    try
                    {
                        // Dispose in Close can race with this line, so ObjectDisposedException is
                        // ignored.
                        timer.Enabled = true;
                    }
                    catch (ObjectDisposedException)
                    {
                    }
                }
            }
        }

        #endregion

        #region プロパティ関数

        /// <summary>
        /// DioForDebugFormフォームがオープンされているかどうか
        /// </summary>
        public override bool IsOpen
        {
            // True from when the worker thread publishes the form until its finally block clears
            // it.
            get { return Frm != null; }
        }

        #endregion

        /// <summary>
        /// 操作の事前条件確認
        /// </summary>
        /// <remarks>
        /// 親ウィンドウがオープン済みか確認する
        /// </remarks>
        /// <returns>親ウィンドウがオープン済みか</returns>
        private bool ChkOpen()
        {
            // Open state depends on Frm alone, which the form thread sets and clears.
            if (Frm == null)
            {
                LastErrMsg = ResStr(1); // 未初期化
                return false;
            }
            return true;
        }

        #endregion

        #region その他の補助メソッド

        /// <summary>
        /// このクラス用のリソース文字列を返します。
        /// </summary>
        /// <param name="no">リソースの番号</param>
        /// <returns>リソース文字列</returns>
        private static string ResStr(int no)
        {
            // Strings come from the DioForDebugForm section of the resource table.
            return ResString.GetStr("DioForDebugForm", no);
        }

        #endregion
    }
}
