/*
 * Runs one remote desktop session. It owns the form, a SessionId tracker and a WebPageControl
 * bound to the form's web view. SelectMc must come before Connect. Connect requests a session for
 * the chosen machine and hands DoWork to a TimerWork with a 3-second value. StatusWatch polls the
 * session record and then the web control, and reports through OnSeqStatusChanged and
 * OnStatusMessage, which the form draws. Disconnect stops the timer, closes the web side, clears
 * the tracker and reports Idle.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.ServerConfigs;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace EvlaTix.RemoteDesktopPlugin
{
    class RemoteDesktopSeq
    {
        public enum StatusType
        {
            Idle,
            Connecting,
            CanRemoteOperation
        }

        #region プロパティなど

        /// <summary>
        /// Both events start with an empty handler, so Invoke works even when nothing has
        /// subscribed.
        /// </summary>
        public event EventHandler<StatusType> OnSeqStatusChanged = (e, x) => { };

        public event EventHandler<string> OnStatusMessage = (e, x) => { };

        /// <summary>
        /// The factory refreshes the viewer's machine list without a progress display and copies it
        /// into a List. Mcs reads it through Value.
        /// </summary>
        private Pre<List<MachineInfo>> PreMcs { get; }

        public List<MachineInfo> Mcs => PreMcs.Value;

        /// <summary>
        /// SelectMc replaces this. An empty MachineInfo means no machine is selected.
        /// </summary>
        public MachineInfo SelectedMc { get; private set; } = new MachineInfo();

        internal RemoteDesktopForm Form { get; }

        private SessionId SessionId { get; set; }

        private WebPageControl WebControl { get; set; }

        /// <summary>
        /// Starts as a plain TimerWork, so Disconnect can call Cancel and Wait even before any
        /// Connect.
        /// </summary>
        private TimerWork Timer { get; set; } = new TimerWork();

        /// <summary>
        /// Reset by Connect and set when the web side first reports connected. The web error
        /// handler shows its message box only after this is set.
        /// </summary>
        private bool IsFirstConnectionCompleted { get; set; }

        #endregion プロパティなど

        #region インスタンス生成など

        public RemoteDesktopSeq()
        {
            PreMcs = new Pre<List<MachineInfo>>(() =>
            {
                IMachineInfos mcs = Program.Viewer.EmptyMachineInfos;

                mcs.ProgressEnabled = false;

                mcs.Refresh(true);

                return mcs.ToList();
            });

            Form = new RemoteDesktopForm(this);

            // Closing the window disconnects the session.
            Form.FormClosed += this.OnFormClosed;

            RemoteDesktopConfig config = Program.Viewer.Service.GetRemoteDesktopConfig();

            WebControl = new WebPageControl(Form.WebView, config);

            SessionId = new SessionId();

            // On a web communication error the status goes back to Connecting and the web
            // connection restarts with the latest session record.
            WebControl.OnWebCommuError += async (_, __) =>
            {
                OnSeqStatusChanged.Invoke(this, StatusType.Connecting);

                await WebControl.StartConnect(SessionId.Latest);

                if (IsFirstConnectionCompleted)
                {
                    Program.ShowErrMsgBoxAsync(ResStr(1));
                }
            };

        }

        public void Show()
        {
            Program.Viewer.AddChildForm(Form);
        }

        public void SelectMc(System.Windows.Forms.Form owner)
        {
            Program.AddLog(this.Method(), "");

            // Opens the picker with the current selection preselected. Only the first chosen
            // machine is kept.
            List<MachineInfo> selectedMcs = Mcs.SelectItems(owner, true, List.New(new[] { this.SelectedMc }));

            if (selectedMcs.IsNullOrEmpty())
            {
                this.SelectedMc = new MachineInfo();
            }
            else
            {
                this.SelectedMc = selectedMcs.First();
            }
        }

        private async void OnFormClosed(object sender, EventArgs e)
        {
            Program.AddLog(this.Method(), "");

            await Disconnect();
        }

        #endregion プロパティなど

        #region 接続処理（ボタン操作）

        public void Connect()
        {
            Program.AddLog(this.Method(), new { SelectedMc }.GetDump());

            // Without a valid machine nothing starts, and the form stays Idle.
            if (SelectedMc.ValidMcId.Not())
            {
                return;
            }

            // StartRemoteDesktop clears the tracker before sending the request, so no records from
            // an earlier session remain.
            SessionId.StartRemoteDesktop(SelectedMc);

            IsFirstConnectionCompleted = false;

            Timer = new TimerWork(IntMixIn.Sec(3), this.DoWork);

            OnSeqStatusChanged.Invoke(this, StatusType.Connecting);

            NoticeStatusMessage(ResStr(2));
        }

        public async Task Disconnect()
        {
            Program.AddLog(this.Method(), "");

            // Cancels the timer and waits up to 3 seconds, so a running DoWork finishes before the
            // web side is closed and the tracker is cleared.
            Timer.Cancel();
            Timer.Wait(IntMixIn.Sec(3));

            await WebControl.Disconnect();

            SessionId.Clear();

            OnSeqStatusChanged.Invoke(this, StatusType.Idle);
        }

        #endregion 接続処理（ボタン操作）

        #region 状態監視処理

        private void DoWork()
        {
            try
            {
                // Waits at most 10 seconds. A timeout returns false and is not caught, but a fault
                // in StatusWatch surfaces as an exception here.
                StatusWatch().Wait(IntMixIn.Sec(10));
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);

                // Disconnect is started through Skin.Async, not awaited here. The error box is
                // shown after it has been started.
                Skin.Async(async () => await Disconnect());

                Program.ShowErrMsgBoxAsync(ResStr(3));
            }
        }

        private async Task StatusWatch()
        {
            Program.AddDetailLog(this.Method(), "Service: " + new { Program.Viewer.Service.IsConnected }.GetDump());

            // No polling happens while the viewer service is offline, so the last status stays on
            // screen.
            if (Program.Viewer.Service.IsConnected.Not())
            {
                return;
            }

            SessionId.Poll();

            Program.AddDetailLog(this.Method(), "SessionId: " + new { SessionId.IsSessionIdChanged, SessionId.Latest.SessionId }.GetDump());

            NoticeStatusMessage(SessionId.Latest.StateMessage);

            // A new session id restarts the web connection, and the web poll is skipped for this
            // round.
            if (SessionId.IsSessionIdChanged)
            {
                OnSeqStatusChanged.Invoke(this, StatusType.Connecting);

                await WebControl.StartConnect(SessionId.Latest);

                return;
            }

            WebControl.Poll();

            Program.AddDetailLog(this.Method(), "WebControl: " + new
            {
                WebControl.IsConnectionChanged,
                WebControl.IsConnected,
                WebControl.IsStatusChanged,

                Latest_ErrStatus = WebControl.Latest.IsErrStatus,
                Latest_StatusMsg = WebControl.Latest.StatusMsg,
            }.GetDump());

            // Only a change in web connection state acts. Becoming connected marks the first
            // connection done. Losing it goes back to Connecting and reconnects.
            if (WebControl.IsConnectionChanged)
            {
                if (WebControl.IsConnected)
                {
                    OnSeqStatusChanged.Invoke(this, StatusType.CanRemoteOperation);

                    IsFirstConnectionCompleted = true;
                }
                else
                {
                    OnSeqStatusChanged.Invoke(this, StatusType.Connecting);

                    await WebControl.StartConnect(SessionId.Latest);
                }
            }
        }

        #endregion 状態監視処理

        #region 状態通知

        public void NoticeStatusMessage(string msg) => OnStatusMessage.Invoke(this, msg);

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(RemoteDesktopSeq), no);

        #endregion 状態通知
    }
}
