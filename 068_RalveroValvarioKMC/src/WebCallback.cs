/*
 * Turns callback notifications for one machine into .NET events, whether they arrive over a WCF
 * duplex channel or are fetched by polling. Open builds the duplex client with this object as its
 * callback instance; if building or opening it throws, the instance switches to polling mode.
 * Regist obtains a CallbackId from the server, and a five-minute timer keeps that registration
 * alive or renews it. Two polling timers fetch queued notification byte arrays through WebService
 * and feed each one to Notify, which also handles notifications pushed over the channel. Close and
 * Dispose tear down the client and the timers, and Close also resets Id.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;
using GalleVio.Callbacks;
using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.ServiceModel;
using System.Threading.Tasks;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// Implements the WCF callback contract, so Open can wrap this object in an InstanceContext,
    /// and the plugin-facing interface whose events consumers subscribe to.
    /// </summary>
    public class WebCallback : CallbackServiceReference.ICallbackServiceCallback, Plugin.IWebCallback
    {
        /// <summary>
        /// When false, Open, Regist, Reregist, Unregist, RecoverLife and GetNotifications all
        /// return at once. Open then never sets Opened, so every timer callback also does nothing.
        /// </summary>
        public bool Support { get; }
        public string McId { get; }
        private string UserName { get; set; } = "";
        private string RemoteAddress { get; set; } = "";
        /// <summary>
        /// CallbackId handed out by Regist2 in Regist. Close and Unregist reset it, and RecoverLife
        /// and Unregist skip their server call while it IsDefault.
        /// </summary>
        public CallbackId Id { get; private set; }
        private CallbackServiceReference.CallbackServiceClient Service { get; set; }
        private WebService WebService { get; }
        private TimerWork LongTimer { get; }
        private TimerWork PollingTimer { get; }
        private TimerWork FallbackPollingTimer { get; }
        /// <summary>
        /// Set when opening the duplex client throws or when Regist faults or times out, and
        /// cleared only in Open. While it is true, Regist, Reregist, RecoverLife and Unregist do
        /// nothing, and DoPollingTimerWork fetches notifications instead.
        /// </summary>
        public bool IsPolling { get; private set; }
        public string EdgeDeviceId { get; set; }
        /// <summary>
        /// Set at the end of a supported Open and cleared first thing in Close; all three timer
        /// callbacks return while it is false.
        /// </summary>
        private bool Opened { get; set; }

        /// <summary>
        /// Each event starts with an empty handler, so the direct invocations in Notify never meet
        /// a null delegate, because outside code can only add or remove handlers.
        /// </summary>
        public event EventHandler ProductionVolumeChanged = (x, @as) => { };

        public event EventHandler ToolLifeTimeResetRequested = (x, @as) => { };

        public event EventHandler SetLoggerConfig = (x, @as) => { };

        public event EventHandler RemoteSupportWakeUp = (x, @as) => { };

        public event EventHandler RemoteSupportStop = (x, @as) => { };

        public event EventHandler DetailDataRequest = (x, @as) => { };

        public event EventHandler ResultCollectionInfoChanged = (x, @as) => { };

        public event EventHandler SetOpcServerConfig = (x, @as) => { };

        public event EventHandler<ChipFragAutoTuneStartCallbackNotifyInfo> StartChipFragAutoTune = (x, @as) => { };

        public event EventHandler RemoteDesktopRequested = (x, @as) => { };

        public event EventHandler RemoteConfigChanged = (x, @as) => { };

        public event EventHandler<RemoteSwitchPressCallbackNotifyInfo> RemoteSwitchPress = (x, @as) => { };

        public event EventHandler<RemoteCameraCaptureCallbackNotifyInfo> RemoteCameraCapture = (x, @as) => { };

        public event EventHandler<RemoteCameraCompleteCallbackNotifyInfo> RemoteCameraComplete = (x, @as) => { };

        public event EventHandler<RemoteSupportWakeUpForMyMcCallbackNotifyInfo> RemoteSupportWakeUpForMyMc = (x, @as) => { };

        public event EventHandler<ConsumableResetCallbackNotifyInfo> ConsumableReset = (x, @as) => { };

        public event EventHandler<TransferRobotControlNotifyInfo> TransferRobotControl = (x, @as) => { };

        public event EventHandler<TransferRobotUpdateInfo> TransferRobotUpdate = (x, @as) => { };

        public event EventHandler<ToolLifeConfigChangeNotifyInfo> ToolLifeConfigChange = (x, @as) => { };

        public event EventHandler WorkIdScheduleChange = (x, @as) => { };

        public event EventHandler<TransferRobotRunMcIoTestNotifyInfo> TransferRobotRunMcIoTest = (x, @as) => { };
        
        public event EventHandler<RobotMcLinkNotification> RobotMcLinkNotification = (x, @as) => { };

        /// <summary>
        /// Builds the three timers: a five-minute keep-alive, a notification poller whose period
        /// depends on the machine type, and a two-second fallback poller. Their callbacks check the
        /// connection state and Opened themselves, so they act only after Open has run.
        /// </summary>
        public WebCallback(WebService webService, bool support, string mcId, string edgeDeviceId, MachineMajorType majorType)
        {
            WebService = webService;
            Support = support;
            McId = mcId;
            EdgeDeviceId = edgeDeviceId;
            LongTimer = new TimerWork(IntMixIn.Minute(5), DoLongWork);
            PollingTimer = new TimerWork(GetPollingTimerInterval(majorType), DoPollingTimerWork);
            FallbackPollingTimer = new TimerWork(IntMixIn.Sec(2), DoFallbackPollingTimerWork);
        }

        /// <summary>
        /// Defaults to 20 seconds and drops to 5 seconds if the machine type is unconnected, remote
        /// or a transfer-robot arm. For example, a remote type yields 5 s, and a type matching none
        /// of the three keeps 20 s. The checks are independent and all assign the same value, so
        /// their order does not matter.
        /// </summary>
        private TimeSpan GetPollingTimerInterval(MachineMajorType majorType)
        {
            TimeSpan interval = IntMixIn.Sec(20);

            //非接続機は通信エラーになるのでpollingのみ
            if (majorType.IsUnconnect())
            {
                interval = IntMixIn.Sec(5);
            }

            //555はほんの少しのタイムラグがあるので、pollingのみ
            if (majorType.IsRemote())
            {
                interval = IntMixIn.Sec(5);
            }

            if (majorType.IsTransferRobotsArm())
            {
                interval = IntMixIn.Sec(5);
            }

            return interval;
        }

        /// <summary>
        /// The value is used by the address filter in Notify and is sent in the Regist2 and
        /// GetCallbackNotifications arguments.
        /// </summary>
        public void SetEdgeDeviceId(string edgeDeviceId)
        {
            EdgeDeviceId = edgeDeviceId;
        }

        /// <summary>
        /// Decodes the common header from the raw bytes, logs it, drops notifications addressed
        /// elsewhere, and then dispatches on Type. The same method handles notifications pushed
        /// over the duplex channel and those passed in from GetNotifications.
        /// </summary>
        public void Notify(byte[] infoBytes)
        {
            Skin.ExceptionResult(() =>
            {
                CallbackNotifyInfo notifyInfo = new CallbackNotifyInfo();
                notifyInfo.FromConfigBytes(infoBytes);

                Log.Add(Current.Method, $"Type={notifyInfo.Type} McId={notifyInfo.McId} EdgeDeviceId={notifyInfo.EdgeDeviceId} CallbackId={notifyInfo.CallbackId}");

                //自分のMC宛か、自分のEdgeDeviceId宛のみ実行する
                if (notifyInfo.McId != McId)
                {
                    if (notifyInfo.EdgeDeviceId.IsNullOrEmpty() || notifyInfo.EdgeDeviceId.EqualsIgnoreCase(EdgeDeviceId).Not())
                    {
                        return;
                    }
                }

                // Types that carry no payload raise their event through EventHandlerMixIn.Invoke
                // with only the sender. Typed cases decode the same infoBytes a second time into
                // their own info class and pass it as the event argument.
                notifyInfo.Type.Switch()
                    .Case(CallbackNotifyType.ProductionVolumeChanged, () =>
                    {
                        EventHandlerMixIn.Invoke(ProductionVolumeChanged, this);
                    })

                    .Case(CallbackNotifyType.ToolLifeTimeResetRequested, () =>
                    {
                        EventHandlerMixIn.Invoke(ToolLifeTimeResetRequested, this);
                    })

                    .Case(CallbackNotifyType.SetLoggerConfig, () =>
                    {
                        EventHandlerMixIn.Invoke(SetLoggerConfig, this);
                    })

                    .Case(CallbackNotifyType.RemoteSupportWakeUp, () =>
                    {
                        EventHandlerMixIn.Invoke(RemoteSupportWakeUp, this);
                    })

                    .Case(CallbackNotifyType.RemoteSupportStop, () =>
                    {
                        EventHandlerMixIn.Invoke(RemoteSupportStop, this);
                    })

                    .Case(CallbackNotifyType.DetailDataRequest, () =>
                    {
                        EventHandlerMixIn.Invoke(DetailDataRequest, this);
                    })

                    .Case(CallbackNotifyType.ResultCollectionInfoChanged, () =>
                    {
                        EventHandlerMixIn.Invoke(ResultCollectionInfoChanged, this);
                    })

                    .Case(CallbackNotifyType.SetOpcServerConfig, () =>
                    {
                        EventHandlerMixIn.Invoke(SetOpcServerConfig, this);
                    })

                    .Case(CallbackNotifyType.StartChipFragAutoTune, () =>
                    {
                        ChipFragAutoTuneStartCallbackNotifyInfo fragAutoTuneNotifyInfo = new ChipFragAutoTuneStartCallbackNotifyInfo();
                        fragAutoTuneNotifyInfo.FromConfigBytes(infoBytes);

                        StartChipFragAutoTune(this, fragAutoTuneNotifyInfo);
                    })

                    .Case(CallbackNotifyType.RemoteDesktopRequested, () =>
                    {
                        EventHandlerMixIn.Invoke(RemoteDesktopRequested, this);
                    })

                    .Case(CallbackNotifyType.RemoteConfigChanged, () =>
                    {
                        EventHandlerMixIn.Invoke(RemoteConfigChanged, this);
                    })

                    .Case(CallbackNotifyType.RemoteSwitchPress, () =>
                    {
                        RemoteSwitchPressCallbackNotifyInfo remoteSwitchPressNotifyInfo = new RemoteSwitchPressCallbackNotifyInfo();
                        remoteSwitchPressNotifyInfo.FromConfigBytes(infoBytes);

                        RemoteSwitchPress(this, remoteSwitchPressNotifyInfo);
                    })

                    .Case(CallbackNotifyType.RemoteCameraCapture, () =>
                    {
                        RemoteCameraCaptureCallbackNotifyInfo remoteCameraCaptureNotifyInfo = new RemoteCameraCaptureCallbackNotifyInfo();
                        remoteCameraCaptureNotifyInfo.FromConfigBytes(infoBytes);

                        RemoteCameraCapture(this, remoteCameraCaptureNotifyInfo);
                    })

                    .Case(CallbackNotifyType.RemoteCameraComplete, () =>
                    {
                        RemoteCameraCompleteCallbackNotifyInfo remoteCameraCompleteNotifyInfo = new RemoteCameraCompleteCallbackNotifyInfo();
                        remoteCameraCompleteNotifyInfo.FromConfigBytes(infoBytes);

                        RemoteCameraComplete(this, remoteCameraCompleteNotifyInfo);
                    })

                    .Case(CallbackNotifyType.RemoteSupportWakeUpForMyMc, () =>
                    {
                        RemoteSupportWakeUpForMyMcCallbackNotifyInfo wakeUpForMyMcNotifyInfo = new RemoteSupportWakeUpForMyMcCallbackNotifyInfo();
                        wakeUpForMyMcNotifyInfo.FromConfigBytes(infoBytes);

                        RemoteSupportWakeUpForMyMc(this, wakeUpForMyMcNotifyInfo);
                    })

                    .Case(CallbackNotifyType.ConsumableReset, () =>
                    {
                        ConsumableResetCallbackNotifyInfo consumableResetNotifyInfo = new ConsumableResetCallbackNotifyInfo();
                        consumableResetNotifyInfo.FromConfigBytes(infoBytes);

                        ConsumableReset(this, consumableResetNotifyInfo);
                    })

                    .Case(CallbackNotifyType.TransferRobotControl, () =>
                    {
                        TransferRobotControlNotifyInfo trControlInfo = new TransferRobotControlNotifyInfo();
                        trControlInfo.FromConfigBytes(infoBytes);

                        TransferRobotControl(this, trControlInfo);
                    })

                    .Case(CallbackNotifyType.TransferRobotUpdate, () =>
                    {
                        // An update flagged IsFallbackNotify is dropped while the main WebService
                        // connection is up and raised only when that connection is down. Unflagged
                        // updates are always raised.
                        TransferRobotUpdateInfo transferRobotUpdateInfo = new TransferRobotUpdateInfo();
                        transferRobotUpdateInfo.FromConfigBytes(infoBytes);

                        //wait fallbackPoller that notified with IsFallbackNotify=true
                        if (WebService.IsConnected && transferRobotUpdateInfo.IsFallbackNotify)
                        {
                            return;
                        }

                        TransferRobotUpdate(this, transferRobotUpdateInfo);
                    })

                    .Case(CallbackNotifyType.ToolLifeConfigChange, () =>
                    {
                        ToolLifeConfigChangeNotifyInfo toolLifeConfigChange = new ToolLifeConfigChangeNotifyInfo();
                        toolLifeConfigChange.FromConfigBytes(infoBytes);

                        ToolLifeConfigChange(this, toolLifeConfigChange);
                    })

                    .Case(CallbackNotifyType.RobotWorkIdScheduleChange, () =>
                    {
                        EventHandlerMixIn.Invoke(WorkIdScheduleChange, this);
                    })

                    .Case(CallbackNotifyType.TransferRobotRunMcIoTest, () =>
                    {
                        TransferRobotRunMcIoTestNotifyInfo info = new TransferRobotRunMcIoTestNotifyInfo();
                        info.FromConfigBytes(infoBytes);

                        TransferRobotRunMcIoTest(this, info);
                    })

                    .Case(CallbackNotifyType.RobotMcLinkNotification, () => 
                    {
                        RobotMcLinkNotification info = new RobotMcLinkNotification();
                        info.FromConfigBytes(infoBytes);

                        RobotMcLinkNotification(this, info);
                    });
            });
        }

        /// <summary>
        /// Stores the credentials and address used by the parameterless Open. Synchronized locks on
        /// this instance, and the nested Open and Close calls re-enter the same monitor.
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        internal void Open(string userName, string remoteAddress)
        {
            UserName = userName;
            RemoteAddress = remoteAddress;

            Open(); 
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        private void Open()
        {
            if (Support.Not())
            {
                return;
            }

            // Closing first discards any previous client and resets Id, so a reopen always starts
            // from a fresh channel and a new registration.
            Skin.ExceptionIgnore(() => Close());

            IsPolling = false;

            Skin.Log(this.Method(), "", () =>
            {
                if (IsPolling.Not())
                {
                    try
                    {
                        // The callback target is this object. The binding comes from the
                        // "CallbackService_EndPoint" configuration, and the address is
                        // RemoteAddress with the service path appended. Any exception while
                        // creating or opening the client leaves the instance in polling mode.
                        InstanceContext context = new InstanceContext(this);
                        Service = new CallbackServiceReference.CallbackServiceClient(context, "CallbackService_EndPoint", RemoteAddress + "/Ralvero.Valvario.KMS.CallbackService.svc");
                        Service.ClientCredentials.UserName.UserName = UserName;
                        Service.ClientCredentials.UserName.Password = "";
                        Service.Open();
                        IsPolling = false;
                    }
                    catch
                    {
                        IsPolling = true;
                    }
                }
            });

            // Set even in polling mode, because DoPollingTimerWork requires Opened before it
            // fetches notifications.
            Opened = true;

            Log.Add(Current.Method, $"IsPolling={IsPolling}");
        }

        /// <summary>
        /// Identical to the parameterless Open and reuses the stored UserName and RemoteAddress.
        /// </summary>
        [MethodImpl(MethodImplOptions.Synchronized)]
        internal void Reopen()
        {
            Open();
        }

        [MethodImpl(MethodImplOptions.Synchronized)]
        internal void Close()
        {
            // Opened is cleared before teardown so the timer callbacks stop acting on the old
            // client. Service?.Close runs through Skin.Wait with a five-second span, inside
            // ExceptionIgnore, so Service and Id are reset even when closing fails.
            Skin.Log(this.Method(), "", () =>
            {
                Opened = false;

                Skin.ExceptionIgnore(() =>
                {
                    Skin.Wait(IntMixIn.Sec(5), () => Service?.Close());
                });

                Service = null;
                Id = new CallbackId();
            });
        }

        /// <summary>
        /// Not Synchronized itself, but Close is. The timers are cancelled only after the client
        /// has been closed.
        /// </summary>
        internal void Dispose()
        {
            Skin.ExceptionIgnore(() => Close());

            FallbackPollingTimer?.Cancel();
            PollingTimer?.Cancel();
            LongTimer?.Cancel();
        }

        /// <summary>
        /// Runs every five minutes, only while WebService is connected and the instance is open. It
        /// extends the registration first and then re-registers if needed, with each step run
        /// through its own Skin.ExceptionResult call.
        /// </summary>
        private void DoLongWork()
        {
            if (WebService.IsConnected.Not())
            {
                return;
            }

            if (Opened.Not())
            {
                return;
            }

            Skin.ExceptionResult(() => RecoverLife());

            Skin.ExceptionResult(() => Reregist());
        }

        /// <summary>
        /// Used only in polling mode, i.e. when the duplex channel could not be opened or
        /// registered.
        /// </summary>
        private void DoPollingTimerWork()
        {
            if (WebService.IsConnected.Not())
            {
                return;
            }

            if (Opened.Not())
            {
                return;
            }

            if (IsPolling.Not())
            {
                return;
            }

            GetNotifications(false);
        }

        /// <summary>
        /// Unlike the regular poller, this one ignores IsPolling. It depends on the fallback
        /// connection and requests the fallback notification queue.
        /// </summary>
        private void DoFallbackPollingTimerWork()
        {
            if (WebService.IsFallbackConnected.Not())
            {
                return;
            }

            if (Opened.Not())
            {
                return;
            }

            GetNotifications(true);
        }

        /// <summary>
        /// Extends the server-side life of the current registration. It is skipped when there is no
        /// Id or when in polling mode, since then no duplex Service is in use.
        /// </summary>
        private void RecoverLife()
        {
            if (Support.Not())
            {
                return;
            }

            if (Id.IsDefault)
            {
                return;
            }

            if (IsPolling)
            {
                return;
            }

            WebService.Execute(() =>
            {
                Service.RecoverLife(WebService.LoginKey, Id);
            });
        }

        /// <summary>
        /// Registers this machine and edge device for pushed notifications and stores the returned
        /// Id. On failure it switches the instance to polling.
        /// </summary>
        internal void Regist()
        {
            if (Support.Not())
            {
                return;
            }

            if (IsPolling)
            {
                return;
            }

            //自分が一番最初にWebServerにRegistするとは限らないので、いきなりUnregistする
            Skin.ExceptionResult(() => Unregist());

            // Regist2 runs on a separate task so the wait below can bound it.
            Task task = Skin.Async(() =>
            {
                WebService.Execute(false, false, () =>
                {
                    Id = Service.Regist2(WebService.LoginKey, new CallbackRegistArgs { McId = McId, EdgeDeviceId = EdgeDeviceId });
                });
            });

            // Spins without sleeping until the task completes. A fault, or five seconds elapsed,
            // logs an error, sets IsPolling and returns. For example, if Regist2 takes six
            // seconds, polling starts at the five-second mark, but the still-running task may
            // assign Id afterwards.
            Stopwatch stopwatch = Stopwatch.StartNew();
            do
            {
                if (stopwatch.Elapsed >= IntMixIn.Sec(5) || task.IsFaulted)
                {
                    Log.Add(Current.Method, "Regist Error");
                    IsPolling = true;
                    return;
                }
            }
            while (task.IsCompleted.Not() || task.IsFaulted);
        }

        /// <summary>
        /// Calls Regist when the channel is Closed, Closing or Faulted, or when Id IsDefault; a
        /// healthy, registered channel is left alone.
        /// </summary>
        private void Reregist()
        {
            if (Support.Not())
            {
                return;
            }

            if (IsPolling)
            {
                return;
            }

            //InvalidUser CallbackIdの可能性があるので、予防保全で再Registする
            if (Service.State.EqualsAny(new[] { CommunicationState.Closed, CommunicationState.Closing, CommunicationState.Faulted }) || Id.IsDefault)
            {
                Regist();
                return;
            }
        }

        /// <summary>
        /// Asks the server to drop the current registration and then resets Id locally. It returns
        /// early when unsupported, unregistered, polling or disconnected.
        /// </summary>
        internal void Unregist()
        {
            Skin.ExceptionResult(() =>
            {
                if (Support.Not())
                {
                    return;
                }

                // A local copy keeps the IsDefault check on the value read once.
                CallbackId id = Id;
                if (id.IsDefault)
                {
                    return; 
                }

                if (IsPolling)
                {
                    return;
                }

                if (WebService.IsConnected.Not())
                {
                    return;
                }

                WebService.Execute(false, false, () =>
                {
                    Service.Unregist(WebService.LoginKey, Id);
                });

                id = new CallbackId();
                Id = id;
            });
        }

        /// <summary>
        /// Fetches the queued notifications for this McId and EdgeDeviceId from the regular queue
        /// or, when forFallback is true, the fallback queue. Each byte array goes through Notify in
        /// its own Skin.ExceptionResult call, and Notify's address filter still applies.
        /// </summary>
        internal void GetNotifications(bool forFallback)
        {
            if (Support.Not())
            {
                return;
            }

            foreach (byte[] notifyInfoBytes in WebService.GetCallbackNotifications(forFallback, new GetCallbackNotificationsArgs { McId = McId, EdgeDeviceId = EdgeDeviceId }))
            {
                Skin.ExceptionResult(() => Notify(notifyInfoBytes));
            }
        }
    }
}
