/*
 * Keeps one logged-in session with the main web service and turns each remote operation into a
 * local method call. Init opens the client, follows a redirect if the first address fails, and
 * logs in with either a PC key or a password. It then stores the returned LoginKey and loads the
 * master id, server info and user location before registering the callback. Almost every public
 * method wraps a single remote call in Execute, or ExecuteWithFallback, and passes the current
 * LoginKey. So Init or InitWithoutLogin must run first. Dispose stops the timer, logs out when
 * allowed, and closes the client.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using GalleVio.KmExceptions;
using GalleVio.Mobile;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Collections;
using System.Net;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Windows.Forms;
using Binding = System.ServiceModel.Channels.Binding;
using IMachineInfoLite = GalleVio.IMachineInfoLite;
using Ralvero.Valvario.KMC.MainServiceReference;

namespace Ralvero.Valvario.KMC {
    public partial class WebService : IWebService, IWebServiceCommon, IDisposable {
        private bool _IsConnected {
            get;
            set;
        }
        /// <summary>
        /// Empty until Login returns a key or InitWithoutLogin adopts one. It is the first argument
        /// of nearly every remote call, and Dispose sends Logout only while it is non-empty.
        /// </summary>
        public string LoginKey {
            get;
            private set;
        }
        /// <summary>
        /// Replaced on every OpenMainServiceInner call, which aborts the previous client first.
        /// </summary>
        MainServiceClient? MainService {
            get;
            set;
        } 
        /// <summary>
        /// Stays null unless InitFallbackService is called with use set to true.
        /// </summary>
        FallbackClient? FallbackService {
            get;
            set;
        } 
        public WebCallback Callback {
            get;
        }
        AccessLevelSetInfo AccessLevelSetInfo {
            get;
            set;
        } 
        /// <summary>
        /// Init replaces this with the caller's arguments and then fills in OperationUser,
        /// LocalDate and LoginKey. After a successful login it also sets IsRelogin to true.
        /// </summary>
        LoginArgs LoginArgs {
            get;
            set;
        } = new LoginArgs();
        /// <summary>
        /// Restarted on each successful Init or InitWithoutLogin, so it measures the time since the
        /// last login.
        /// </summary>
        Stopwatch LoginStopwatch {
            get;
            set;
        } = new Stopwatch();
        /// <summary>
        /// Cache filled by GetMasterId. While it is empty, IsMasterId returns false.
        /// </summary>
        string MasterId {
            get;
            set;
        } = "";
        /// <summary>
        /// The user name passed to the last Init. OperationUserName and the parameterless
        /// IsMasterId read it.
        /// </summary>
        string LastLoginId {
            get;
            set;
        } = "";
        object ServiceExecLockObj {
            get;
        } 
        /// <summary>
        /// Started when an anonymous login gets an empty key. Starting it again while it runs
        /// leaves the elapsed time counting.
        /// </summary>
        Stopwatch PcAuthenticationErrorStopwatch {
            get;
        } = new Stopwatch();
        /// <summary>
        /// Created once in Init and cancelled in Dispose. The ??= in Init keeps repeated Init calls
        /// from creating a second timer.
        /// </summary>
        TimerWork? Timer {
            get;
            set;
        }
        int TimerCounter {
            get;
            set;
        }
        /// <summary>
        /// Multiplies the timer period. At 1.0 the period is 2 minutes; at 0.5 it would be 1
        /// minute.
        /// </summary>
        double AsyncSpeedRateForDebug {
            get;
            set;
        } = 1.0;
        bool CanCheckConnectBeforeExecute {
            get;
        }
        public ServerInfo ServerInfo {
            get;
            private set;
        } 
        public bool IsInternalConnection {
            get;
            set;
        }
        /// <summary>
        /// Selects the key-only login path in Login instead of a password login.
        /// </summary>
        bool Anonymous {
            get;
            set;
        }
        public bool PcAuthenticationError {
            get;
            private set;
        }
        /// <summary>
        /// Cleared by Init, and set by InitWithoutLogin and Dispose.
        /// </summary>
        bool ReloginDisabled {
            get;
            set;
        }
        /// <summary>
        /// Kept so that Login can send LoginWithPassword again. InitWithoutLogin clears it because
        /// no password login happens there.
        /// </summary>
        string Password {
            get;
            set;
        } = "";
        public AdminInfo UserLocationInfo {
            get;
            set;
        }
        public static DateTime ConnectionExceptionDate {
            get;
            private set;
        }
        public event EventHandler LoginEnd = delegate { };
        /// <summary>
        /// The initializer runs once per instance, so each instance keeps a single value in the 25
        /// to 35 range, for example 27.3.
        /// </summary>
        double ReloginMinutes {
            get;
        } = Utils.GetRandom(25.0, 35.0, 0.1); // タイムアウト（標準30分）対策
        NetworkReconnecter Reconnecter {
            get;
        } = new NetworkReconnecter();
        /// <summary>
        /// Set by InitWithoutLogin, whose key came from the caller. Dispose then skips Logout for
        /// that key.
        /// </summary>
        bool LoginDisabled {
            get;
            set;
        }
        public bool DeveloperDebug {
            get;
        }
        public bool PcNotAvailable {
            get;
            set;
        }

        /// <summary>
        /// ServicePointManager is process-wide, so this rule covers every connection made through
        /// it in the application, not only this class. A certificate passes only when it produced
        /// no SslPolicyErrors at all.
        /// </summary>
        static WebService() {
            //サーバー証明書の検証結果に従う。
            ServicePointManager.ServerCertificateValidationCallback = (_, _, _, errors) => errors == SslPolicyErrors.None;
        }

        /// <summary>
        /// Both events start with an empty delegate, so raising them needs no null check.
        /// </summary>
        public event EventHandler<WebServiceExecuteArgs> Executing = delegate { };
        public event EventHandler<WebServiceExecuteArgs> Executed = delegate { };
        public string AppName {
            get;
            set;
        } = Application.ProductName;
        /// <summary>
        /// Builds the callback with the given machine and device ids. LoginKey is empty and the
        /// connection flag is false, so nothing reaches the server until Init.
        /// </summary>
        public WebService(bool canCheckConnectBeforeExecute = true, bool callbackSupport = false
        , string mcId = "", string edgeDeviceId = "", MachineMajorType majorType = MachineMajorType.NotDefined, bool developerDebug = false) {
            CanCheckConnectBeforeExecute = canCheckConnectBeforeExecute;
            Callback = new WebCallback(this, callbackSupport, mcId, edgeDeviceId, majorType);
            LoginKey = "";
            IsConnected = false;
            ServiceExecLockObj = new object();
            ServerInfo = new ServerInfo();
            DeveloperDebug = developerDebug;
        }
        /// <summary>
        /// Any existing fallback client is terminated first, so calling this again replaces it.
        /// With use set to false the fallback stays null.
        /// </summary>
        public void InitFallbackService(bool use, string ipAddress, MachineInfoKey mcInfo) {
            FallbackService?.Term();
            FallbackService = null;
            if (use) {
                FallbackService = new FallbackClient(ipAddress, mcInfo.ToMcInfoLite(), true);
            }
        }

        public string LoginPcName => LoginArgs.PcName;
        public string LoginPcUser => LoginArgs.PcUser;
        public PersonalInfo LoginPersonalInfo => LoginArgs.ClonePersonalInfo<PersonalInfo>();
        public string OperationUserName => LastLoginId;
        /// <summary>
        /// These report "unknown", or Millimeter for the length unit, until Init fills
        /// UserLocationInfo through GetUserLocation.
        /// </summary>
        public string UserCountry => UserLocationInfo?.CountryName ?? "unknown";
        public string UserCompany => UserLocationInfo?.CompanyName ?? "unknown";
        public GalleVio.Enums.LengthUnitType AccountLengthUnit => UserLocationInfo?.LengthUnitType ?? GalleVio.Enums.LengthUnitType.Millimeter;
        public string UserMailAddress => LoginArgs?.UserMailAddress ?? "";
        public void SetEdgeDeviceId(string edgeDeviceId) {
            Callback.SetEdgeDeviceId(edgeDeviceId);
        }

        IWebCallback IWebService.Callback => Callback;

        /// <summary>
        /// Looks up string number no in the "WebService" resource section.
        /// </summary>
        static string ResStr(int no) => ClientApp.ResStr.Get("WebService", no);

        /// <summary>
        /// The timer stops first so its work cannot run during teardown. Then the callback is
        /// unregistered, the session logged out and the client closed. Any exception is logged with
        /// its stack trace and not rethrown, so Dispose itself does not throw.
        /// </summary>
        public void Dispose() {
            this.Log(msgArgs => {
                try {
                    Timer?.CancelAndWait(5000);
                    Timer = null;
                    msgArgs.AddLog("Work.CancelAndWait");
                    Callback.Unregist();
                    // Logout is sent only when a key exists, the key came from a real login, and
                    // the session is marked connected.
                    if (MainService != null && LoginKey.Any() && !LoginDisabled && IsConnected) {
                        WithoutSynchronizationContext(() => { MainService.Logout(LoginKey); return true; });
                    }
                    msgArgs.AddLog("MainService.Logout");
                    Callback?.Dispose();
                    // Close runs inside a 5-second Wait, after the callback has been disposed.
                    5.Sec().Wait(() => MainService?.Close());
                    msgArgs.AddLog("Close");
                    IsConnected = false;
                    // Setting this blocks any later relogin on this disposed instance.
                    ReloginDisabled = true;
                } catch (Exception x) {
                    Log.Add(x.StackTrace);
                }
            });
        }
        /// <summary>
        /// The alarm strings are logged joined with commas before they are sent.
        /// </summary>
        public void AddAlarm(List<string> alarm) {
            Log.Add(Current.Method, alarm.JoinStr(","));
            Execute(() => MainService.AddAlarm(LoginKey, alarm), "AddAlarm");
        }
        public void AddMc(MachineInfoKey mc) {
            AddMc(LoginKey, mc);
        }
        public void AddMc(string loginKey, MachineInfoKey mc) {
            Execute(() => MainService.AddMc2(loginKey, mc), "AddMc");
        }
        public void AddUpdateValidList(List<string> mcIds) {
            Execute(() => MainService.AddUpdateValidList(LoginKey, mcIds), "AddUpdateValidList");
        }
        public void UpdateDevice(string idfv, string token) {
            Execute(() => MainService.UpdateDevice(LoginKey, idfv, token), "UpdateDevice");
        }
        /// <summary>
        /// This Execute overload takes a WebServiceExecuteArgs carrying a label, the arguments and
        /// the target id, and returns the remote call's result.
        /// </summary>
        public NotificationSetting GetAlarmNotificationSetting(string idfv, string mcid) => Execute(new WebServiceExecuteArgs("||アラーム通知設定取得||"
            , args: new { idfv, mcid }
            , targetId: mcid, funcName: "GetAlarmNotificationSetting"
            ), () => MainService.GetAlarmNotificationSetting(LoginKey, idfv, mcid));
        public void UpdateAlarmNotificationSetting(NotificationSetting setting) {
            Execute(() => MainService.UpdateAlarmNotificationSetting(LoginKey, setting), "UpdateAlarmNotificationSetting");
        }
        public DateTime SnoozeNotification(string idfv, string mcid, TimeSpan span) => Execute(new WebServiceExecuteArgs("||通知猶予||"
            , args: new { idfv, mcid, span }
            , targetId: mcid, funcName: "SnoozeNotification"
            ), () => MainService.SnoozeNotification(LoginKey, idfv, mcid, span));

        public void DeleteToolManageFile(string mcId) {
            Execute(() => MainService.DeleteToolManageFile(LoginKey, mcId), "DeleteToolManageFile");
        }
        public void EndToolManageLock(string mcId) {
            Execute(() => MainService.EndToolManageLock(LoginKey, mcId), "EndToolManageLock");
        }
        /// <summary>
        /// Sets AddHistory to false for this call, as GetMasterId and GetCurrentElapsedTimes also
        /// do.
        /// </summary>
        public bool EndToolManageLock2(ToolManageLockInfo lockInfo) => Execute(new WebServiceExecuteArgs("EndToolManageLock2") { AddHistory = false }, () => MainService.EndToolManageLock2(LoginKey, lockInfo));
        
        public List<string> GetDirectories(string path, string searchPtn = "", bool isRedirect = false) => Execute(new WebServiceExecuteArgs("||サーバーディレクトリ列挙||"
            , new { path, searchPtn, isRedirect }, funcName: "GetDirectories"), () => MainService.GetDirectories(LoginKey, path, searchPtn, isRedirect));
        public ICollection<DriveInfo> GetDriveInfo() => Execute(new WebServiceExecuteArgs("||ドライブ情報取得||"
            , funcName: "GetDriveInfo"), () => MainService.GetDriveInfo(LoginKey));
        [Obsolete] public Dictionary<string, List<string>> GetEditMcList()=> Execute(new WebServiceExecuteArgs("||編集用設備リスト取得||"
            , funcName: "GetEditMcList"), () => MainService.GetEditMcList(LoginKey));
        public Dictionary<int, string> GetEditMcTypeList() => Execute(new WebServiceExecuteArgs("||編集用設備タイプリスト取得||"
            , funcName: "GetEditMcTypeList"), () => MainService.GetEditMcTypeList(LoginKey));
        public Dictionary<int, string> GetEditToolTypeList() => Execute(new WebServiceExecuteArgs("||編集用工具タイプリスト取得||"
            , funcName: "GetEditToolTypeList"), () => MainService.GetEditToolTypeList(LoginKey));
        public ICollection<ServerFileInfo> GetFileInfos(ICollection<string > paths, bool isRedirect = false) => Execute(new WebServiceExecuteArgs("||ファイル情報取得||"
            , new { paths, isRedirect }, funcName: "GetFileInfos")
            , () => MainService.GetFileInfos(LoginKey, paths.ToList(), isRedirect));
        /// <summary>
        /// Returns the cached id when there is one; otherwise it fetches and caches it. If the
        /// server returns an empty id, the cache stays empty and the next call asks the server
        /// again.
        /// </summary>
        public string GetMasterId() {

            if (!MasterId.IsNullOrEmpty()) {
                return MasterId;
            }
            return Execute(new WebServiceExecuteArgs("GetMasterId"){ AddHistory = false }, () => {
                MasterId = MainService.GetDbMasterId(LoginKey);
                return MasterId;
            });
        }

        /// <summary>
        /// Uses the current LoginKey and asks for every machine major type.
        /// </summary>
        public List<MachineInfoKey> GetMcInfos(bool myCompanyOnly = false, bool enableOnly = true, bool strokesRefresh = false, bool addDataDisclosureToMaker = false) {
            return GetMcInfos(LoginKey, myCompanyOnly, enableOnly, strokesRefresh, addDataDisclosureToMaker);
        }
        public List<MachineInfoKey> GetMcInfos(string loginKey, bool myCompanyOnly = false, bool enableOnly = true, bool strokesRefresh = false, bool addDataDisclosureToMaker = false) {
            GetMcArgs args = new GetMcArgs(myCompanyOnly, MachineMajorTypeMixIn.GetAll()) {
                StrokesRefresh = strokesRefresh,
                AddDataDisclosureToMaker = addDataDisclosureToMaker
            };
            return GetMcInfos(args, enableOnly, loginKey);
        }
        /// <summary>
        /// Only the first call, made without maker disclosure, supplies the id list. For a machine
        /// maker the second call replaces the machine list with one that includes disclosed
        /// machines. For example, own machines A and B plus disclosed machine C give machines A, B,
        /// C and ids A, B.
        /// </summary>
        public (List<MachineInfoKey> myCompany, List<string> myCompanyAndGroupMcIds)
            GetAllMcInfosAndFullAccessMcIds(bool enableOnly = true, bool strokesRefresh = false) {
            var mcs = GetMcInfos(false, enableOnly, strokesRefresh);
            var mcIds = mcs.ToList(x => x.McId);
            if (ServerInfo.IsMachineMaker) {
                mcs = GetMcInfos(false, enableOnly, strokesRefresh, true);
            }
            return (mcs, mcIds);
        }
        /// <summary>
        /// Goes straight to the main service with the tool-maker query, with no fallback and no
        /// filtering of disabled machines.
        /// </summary>
        public List<MachineInfoKey> GetMcInfosForToolMaker() {
            GetMcArgs args = new GetMcArgs(false, MachineMajorTypeMixIn.GetAll());
            return Execute(new WebServiceExecuteArgs("||設備リスト取得(工具メーカー用)||"
                , funcName: "GetMcInfosForToolMaker")
                , () => MainService.GetMcKeyListForToolMaker(LoginKey, args));
        }
        /// <summary>
        /// Returns the first machine whose McId matches, or null. Because enableOnly defaults to
        /// true, a disabled machine also gives null.
        /// </summary>
        public MachineInfoKey GetMcInfo(string mcId) {
            GetMcArgs args = new GetMcArgs(mcId);
            return GetMcInfos(args).FirstOrDefault(x => x.McId == mcId);
        }
        public List<MachineInfoKey> GetMcInfos(GetMcArgs args, bool enableOnly = true, string loginKey = "") {
            // An empty loginKey falls back to the current session key.
            loginKey = loginKey.ToNotEmpty(LoginKey);
            // The lambda receives an IFallbackMethods service, so ExecuteWithFallback decides
            // which client runs the query.
            var ret = ExecuteWithFallback(new WebServiceExecuteArgs("||設備情報取得||"
                , new { args }, args.McIds, funcName: "GetMcInfos")
                , (IFallbackMethods service) => service.GetMcKeyListWithMcArgs(loginKey, args));
            // Disabled machines are filtered out here, after the server has returned them.
            if (enableOnly) {
                ret = ret.Where(x => !x.IsDisable).ToList();
            }
            return ret;
        }
        /// <summary>
        /// Same key fallback and disabled filter as GetMcInfos. It uses only the main service and
        /// passes fromCache to the server through the arguments.
        /// </summary>
        public List<MachineInfoLite> GetMcInfoLites(string loginKey = "", bool myCompanyOnly = false, bool enableOnly = true, bool fromCache = false) {
            loginKey = loginKey.ToNotEmpty(LoginKey);
            GetMcLiteArgs args = new GetMcLiteArgs(myCompanyOnly, MachineMajorTypeMixIn.GetAll(), fromCache);
            var ret =  Execute(new WebServiceExecuteArgs("||設備リスト(軽量)取得||"
            , args: new { myCompanyOnly, enableOnly}, funcName: "GetMcInfoLites")
            , () => MainService.GetMcInfoLites(loginKey, args));
            if (enableOnly) {
                ret = ret.Where(x => !x.IsDisable).ToList();
            }
            return ret;
        }
        /// <summary>
        /// addWebApiHistory controls the AddHistory flag for this call.
        /// </summary>
        public Dictionary<string, int> GetOperations(List<string> mcIds, bool addWebApiHistory = true) {
            return Execute(new WebServiceExecuteArgs("||稼働状況取得||"
                , args: new { mcIds}, targetIds: mcIds, funcName: "GetOperations") { AddHistory = addWebApiHistory }
                , () => MainService.GetOperations(LoginKey, mcIds));
        }
        public Dictionary<string, int> GetElapsedTimes(List<string> mcIds) {
            return Execute(new WebServiceExecuteArgs("||稼働状況経過時間取得||"
                , args: new { mcIds }, targetIds: mcIds, funcName: "GetElapsedTimes")
                , () => MainService.GetElapsedTimes(LoginKey, mcIds));
        }
        public Dictionary<string, int> GetCurrentElapsedTimes(List<string> mcIds) =>
            Execute(new WebServiceExecuteArgs("GetCurrentElapsedTimes") { AddHistory = false }
            , () => MainService.GetCurrentElapsedTimes(LoginKey, mcIds));
        public List<string> GetToolTypeList() => Execute(new WebServiceExecuteArgs("||工具タイプ取得||"
            , funcName: "GetToolTypeList"), () => MainService.GetToolTypeList(LoginKey));

        /// <summary>
        /// Every exception from Init is caught in the inner catch, so none reaches the caller.
        /// PcNotAvailable is reset at the start and set only when the exception is a
        /// PcNotAvailableException. Init gets a fresh PersonalInfo and an empty view id.
        /// </summary>
        public void InitIgnoreException(string userName, string password, string remoteAddress, string pcAuthenticationKey = "", bool anonymous = false) {
            Skin.ExceptionResult(() => {
                try {
                    PcNotAvailable = false;
                    Init(userName, password, remoteAddress, CreateLoginArgs(pcAuthenticationKey, new PersonalInfo(), ""), anonymous);
                } catch (Exception x) {
                    if (PcNotAvailableException.IsPcNotAvailableException(x)) {
                        PcNotAvailable = true;
                    }
                }
            });
        }
        /// <summary>
        /// Password login with isManual set to true, so Login sends a clone of the arguments that
        /// is marked IsManual.
        /// </summary>
        public void Init(string userName, string password, string remoteAddress
            , string pcAuthenticationKey = "", PersonalInfo? personalInfo = null, string viewId = "") {
            Init(userName, password, remoteAddress, CreateLoginArgs(pcAuthenticationKey, personalInfo, viewId), false, true);
        }
        /// <summary>
        /// Same as the full overload, with isManual set to false.
        /// </summary>
        public void Init(string userName, string password, string remoteAddress, LoginArgs loginArgs, bool anonymous) {
            Init(userName, password, remoteAddress, loginArgs, anonymous, false);
        }
        /// <summary>
        /// Returns at once when already connected, so a second Init does nothing until the
        /// connection flag is cleared.
        /// </summary>
        public void Init(string userName, string password, string remoteAddress, LoginArgs loginArgs, bool anonymous, bool isManual) {
            if (IsConnected) {
                return;
            }
            // Only the first three characters of the key reach the log.
            var authenticationKey = loginArgs.PcAuthenticationKey.IsNullOrEmpty() ? "" : loginArgs.PcAuthenticationKey.Left(3) + "...";
            this.Log(args: $"PcAuthenticationKey={authenticationKey} anonymous={anonymous}", action: msgArgs => {
                try {
                    LoginArgs = loginArgs;
                    LoginArgs.OperationUser = userName;
                    AccessLevelSetInfo = null;
                    Anonymous = anonymous;
                    PcAuthenticationError = false;
                    ReloginDisabled = false;
                    Password = password;
                    LastLoginId = userName;
                    // May return a redirected address. The callback is then opened on the address
                    // that was actually used.
                    remoteAddress = OpenMainService(userName, remoteAddress);
                    // The endpoint is logged only for addresses containing "192.168".
                    if (remoteAddress?.Contains("192.168") ?? false) {
                        msgArgs.AddLog(new { remoteAddress, MainService.Endpoint.Address.Uri }.GetDump());
                    }
                    Callback.Open(userName, remoteAddress);
                    //ここでLogin処理に入るとLogin失敗した時にLockInfoが取得できずにそのままExceptionになってしまうので、こちら側でReloginのリトライを行う。
                    {
                        // The period is 2 minutes scaled by AsyncSpeedRateForDebug, and each tick
                        // runs DoWork.
                        Timer ??= new TimerWork((2.0 * AsyncSpeedRateForDebug).Minute(), DoWork);
                    }
                    msgArgs.AddLog("Work.Start");
                    Login(isManual);
                    // After a failed anonymous login Init returns, leaving the session
                    // disconnected while the timer keeps running.
                    if (PcAuthenticationError) {
                        return;
                    }
                    LoginArgs.LoginKey = LoginKey;
                    LoginStopwatch = Stopwatch.StartNew();
                    LoginArgs.IsRelogin = true;
                    // The session is marked connected before the follow-up lookups, which all go
                    // through Execute.
                    IsConnected = true;
                    GetMasterId();
                    ServerInfo = GetServerInfo();
                    IsInternalConnection = GetIsInternalConnection();
                    UserLocationInfo = GetUserLocation();
                    Callback.Regist();
                    // The fallback communication test runs asynchronously, so Init does not wait
                    // for it.
                    Ralvero.Common.Data.Skin.Async(() => FallbackService?.TestCommunication());
                } catch (Exception x) {
                    // Every failure in the sequence above is passed to ThrowException.
                    ThrowException(x);
                }
            });
        }

        /// <summary>
        /// Adopts a key obtained elsewhere and makes no login call. It sets LoginDisabled and
        /// ReloginDisabled so the key is never renewed or logged out here. It loads no master id,
        /// server info or callback registration.
        /// </summary>
        public void InitWithoutLogin(string remoteAddress, string loginKey) {
            if (IsConnected) {
                return;
            }
            this.Log(args: new { loginKey = loginKey.IsNullOrEmpty() ? "" : loginKey.Left(3) + "..." }.GetDump(), action: _ => {
                try {

                    LoginArgs = new LoginArgs();

                    LoginArgs.LoginKey = loginKey;
                    LoginStopwatch = Stopwatch.StartNew();
                    LoginArgs.IsRelogin = true;
                    LoginKey = loginKey;
                    AccessLevelSetInfo = null;
                    Anonymous = false;
                    PcAuthenticationError = false;
                    ReloginDisabled = true;
                    Password = "";
                    LoginDisabled = true;
                    // The client is opened with an empty user name, because this session never
                    // sends credentials.
                    OpenMainService("", remoteAddress);
                    IsConnected = true;
                } catch (Exception x) {
                    ThrowException(x);
                }
            });
        }

        private string? GetRedirectRemoteAddress(string remoteAddress) {
            var ret = Skin.ExceptionIgnore("", () => {
                HttpWebRequest wr = (WebRequest.Create(remoteAddress) as HttpWebRequest)!;
                Skin.ExceptionIgnore(false, () => {
                    wr.GetResponse().Dispose();
                    return true;
                });
                var ret = wr.Address.ToString().Trim('/');
                if (remoteAddress != ret) {
                    return ret;
                }
                return "";
            });
            Log.Add(Current.Method, args: new { ret }.GetDump());
            return ret;
        }
        /// <summary>
        /// First tries the given address. If opening or testing fails and there is no redirect, the
        /// original address is returned anyway. If the redirect opens but its test fails, the
        /// client is reopened on the original address. An exception while opening the redirect
        /// address propagates.
        /// </summary>
        private string? OpenMainService(string userName, string remoteAddress) {
            try {
                OpenMainServiceInner(userName, remoteAddress);
                TestCommunication();
                return remoteAddress;
            } catch (Exception x) {
                Log.Add(x.Message, true);
                var redirectAdr = GetRedirectRemoteAddress(remoteAddress);
                if (redirectAdr.IsNullOrEmpty()) {
                    return remoteAddress;
                }
                OpenMainServiceInner(userName, redirectAdr);
                try {
                    TestCommunication();
                } catch (Exception x1) {
                    Log.Add(x1.Message, true);
                    OpenMainServiceInner(userName, remoteAddress);
                    return remoteAddress;
                }
                return redirectAdr;
            }
        }
        private void TestCommunication() {
            Log.Add(Current.Method);
            // Exceptions propagate, which is how OpenMainService detects a failed address.
            WithoutSynchronizationContext(() => { MainService!.TestCommunication(); return true; });
        }
        private void OpenMainServiceInner(string userName, string remoteAddress) {

            Log.Add(Current.Method);

            MainService?.Abort();
            MainService = new MainServiceClient("MainService_EndPoint", remoteAddress + "/Ralvero.Valvario.KMS.MainService.svc");
            MainService.ClientCredentials.UserName.UserName = userName;
            // The client credential password stays empty. The real password travels only in
            // LoginWithPassword.
            MainService.ClientCredentials.UserName.Password = "";

            MainService.Open();
        }
        /// <summary>
        /// Each of the three paths stamps LocalDate and waits up to 60 seconds for the login. Only
        /// the anonymous path turns an empty key into PcAuthenticationError.
        /// </summary>
        private void Login(bool isManual = false) {
            Log.Add(Current.Method, args: new { Anonymous }.GetDump());
            if (Anonymous) {
                LoginArgs.LocalDate = DateTimeOffset.Now;
                LoginKey = 60.Sec().Wait(() => MainService!.Login(LoginArgs));
                PcAuthenticationError = LoginKey.IsNullOrEmpty();
                if (PcAuthenticationError) {
                    PcAuthenticationErrorStopwatch.Start();
                }
            } else if(isManual) {
                LoginArgs.LocalDate = DateTimeOffset.Now;
                // The manual path marks a clone, so IsManual is not left on LoginArgs for later
                // non-manual logins.
                var loginArgs = LoginArgs.CloneByDataContractSerializer();
                loginArgs.IsManual = true;
                LoginKey = 60.Sec().Wait(() => MainService!.LoginWithPassword(loginArgs, Password));
            } else {
                LoginArgs.LocalDate = DateTimeOffset.Now;
                LoginKey = 60.Sec().Wait(() => MainService!.LoginWithPassword(LoginArgs, Password));
            }
            var maskedLoginKey = LoginKey.IsNullOrEmpty() ? "" : LoginKey.Left(3) + "...";
            Log.Add($"PcAuthenticationError={PcAuthenticationError} LoginKey={maskedLoginKey}");
        }
        #region IMachineHandler メンバ
        public bool IsMasterId() {
            return IsMasterId(LastLoginId);
        }
        /// <summary>
        /// Compares without regard to case. It returns false while MasterId has not yet been cached
        /// by GetMasterId.
        /// </summary>
        public bool IsMasterId(string userId) {
            if (MasterId.IsNullOrEmpty()) {
                return false;
            }
            return userId.EqualsIgnoreCase(MasterId);
        }
        #endregion
    }
}
