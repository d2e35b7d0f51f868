/*
 * Wraps each call to the main service in one pipeline. Execute either checks the connection or
 * re-logs in under a shared lock, raises Executing and Executed around the call, and runs it with
 * no synchronization context. On a failure that may be retried, it marks the link down, re-logs in
 * and runs the call once more. Anything that still fails goes through ThrowException, which maps
 * it to a typed exception. File helpers upload local files (deleting some afterwards), split
 * uploads by size, and write downloaded data under a root folder; the fallback variants route
 * calls to a fallback service when the main one is not connected. DoWork alternates between a
 * reconnect check and a relogin check on each tick.
 */
using System;
using System.Threading;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Security;
using System.Text.RegularExpressions;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.Plugin;
using Ralvero.Valvario.KMC.MainServiceReference;
using GalleVio;
using GalleVio.KmExceptions;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// ネットワーク接続の管理と
    /// 依存DLL参照のアセンブリロードのハブオブジェクト
    /// </summary>
    public partial class WebService : IWebService, IWebServiceCommon, IDisposable
    {
        #region メソッド
        /// <summary>
        /// Always ends by throwing. The security, lockout and PC checks come before
        /// ConnectionExceptionDate is set, so only the remaining exceptions are recorded as
        /// connection failures.
        /// </summary>
        internal static void ThrowException(Exception ex)
        {
            // Every type name from GetAllTypeFullNames is joined with commas, so the Contains
            // checks below match a name anywhere in that list by substring, not just the outer
            // type.
            var typeNames = ex.GetAllTypeFullNames().JoinStr(",");

            if (ex is MessageSecurityException)
                throw new MessageSecurityException(ResStr(2), ex);

            if (typeNames.Contains("MessageSecurityException"))
                throw new MessageSecurityException(ResStr(2), ex);

            if (ex is LoginLockoutException)
                throw LoginLockoutException.Parse(ex.Message);

            // When the match comes only from the type names, the lockout details are parsed from
            // the inner exception's message, so an inner exception is required.
            if (typeNames.Contains("LoginLockoutException") && ex.InnerException != null)
                throw LoginLockoutException.Parse(ex.InnerException.Message);

            if (ex is PcNotAvailableException)
                throw PcNotAvailableException.Parse(ex.Message);

            if (typeNames.Contains("PcNotAvailableException") && ex.InnerException != null)
                throw PcNotAvailableException.Parse(ex.InnerException.Message);

            //接続関連のエレメント例外はbindingに設定したtimeoutまで時間がかかる
            //そこでここで接続例外であると判断した時刻を保持して以降は接続されない設定に移行する。
            ConnectionExceptionDate = DateTime.Now;
            // Logs the moment the failure was recorded together with the outer exception's type
            // name.
            Log.Add(Current.Method, new
            {
                ConnectionExceptionDate,
                ExceptionType = ex.GetType().Name
            }.GetDump());

            // Any of these matches turns the failure into an EndpointNotFoundException with the
            // ResStr(1) message, keeping the original as the inner exception.
            var isConnectionError = ex is EndpointNotFoundException ||
                                    ex.GetType() == typeof(CommunicationException) ||
                                    typeNames.Contains("TypeInitializationException") ||
                                    typeNames.Contains("EndpointNotFoundException") ||
                                    typeNames.Contains("CommunicationException");

            if (isConnectionError)
                throw new EndpointNotFoundException(ResStr(1), ex);

            //ネットワークが切断されているときのメッセージにURLが含まれていた場合は、パスワードをマスクする
            var formattedMessage = ex.FormattedMessage();
            if (formattedMessage.IsMatch("(HTTP:|HTTPS:)", RegexOptions.IgnoreCase))
            {
                var maskedMessage = formattedMessage.ReplaceByRegex("[^ ]*(HTTP:|HTTPS:)[^ ]*", ResStr(6), RegexOptions.IgnoreCase);
                throw new Exception(maskedMessage, ex);
            }

            // An exception matching none of the cases above is rethrown as the same object.
            throw ex;
        }

        /// <summary>
        /// ログイン時に使用される引数を生成します。
        /// </summary>
        private LoginArgs CreateLoginArgs(string pcAuthenticationKey, PersonalInfo personalInfo, string viewId = "")
        {
            // A null personalInfo gives a request whose personal fields come from a default
            // PersonalInfo.
            if (personalInfo == null)
                personalInfo = new PersonalInfo();

            var result = new LoginArgs();
            // PcName holds the DNS host name of this machine, which can be longer than the machine
            // name stored in PcNameShort.
            var iPHostEntry = System.Net.Dns.GetHostEntry(System.Net.Dns.GetHostName());
            result.PcName = iPHostEntry.HostName;
            result.PcNameShort = Environment.MachineName;
            result.ClientIpAddress = "";
            result.IpAddress = NetworkAdapterMng.GetWiredIp();
            result.WirelessIpAddress = NetworkAdapterMng.GetWirelessIp();

            result.Place = personalInfo.Place;
            result.Department = personalInfo.Department;
            result.Group = personalInfo.Group;
            result.PersonalName = personalInfo.PersonalName;
            result.UserCompanyName = personalInfo.UserCompanyName;
            result.Division = personalInfo.Division;
            result.UserMailAddress = personalInfo.UserMailAddress;
            // The offset is sent in ticks; for example, +09:00 is 9 × 36,000,000,000 =
            // 324,000,000,000 ticks.
            result.UtcOffset = DateTimeOffset.Now.Offset.Ticks;

            // The date comes from UTC, so near midnight it can differ from the local date sent in
            // LocalDate.
            var yyyyMMdd = DateTime.UtcNow.ToYYYYMMDD(true);
            var resultStr = yyyyMMdd + "_" + AppName;
            // The encrypted value is the UTC date string, an underscore and AppName.
            result.LoginIdentificationStr = CryptoString.Encrypto(resultStr);
            result.Language = ResString.Language;
            result.PcKey = CreatePcKey();
            result.PcAuthenticationKey = pcAuthenticationKey;
            result.AppName = AppName;
            result.AppVersion = System.Windows.Forms.Application.ProductVersion;
            result.IsRelogin = false;
            result.ViewerId = viewId;
            result.PcUser = Environment.UserName;
            result.DeveloperDebug = DeveloperDebug;
            result.LocalDate = DateTimeOffset.Now;
            result.PcOsVersionNo = SystemInfo.PcOsVersionNo;
            result.PcOsVersion = SystemInfo.PcOsVersion;
            return result;
        }

        /// <summary>
        /// メインサーバーに接続中か取得します。
        /// </summary>
        public bool IsConnected
        {
            get { return _IsConnected; }
            // Assigning the current value does nothing, so LoginEnd and the log entry happen only
            // on a real change, and LoginEnd fires only on the change from false to true.
            private set
            {
                if (_IsConnected == value)
                    return;

                _IsConnected = value;
                if (_IsConnected)
                    OnLoginEnd();

                Log.Add(this.Method(nameof(IsConnected)), _IsConnected.ToOnOff());
            }
        }

        /// <summary>
        /// フォールバックサーバーに接続中か取得します。
        /// </summary>
        public bool IsFallbackConnected
        {
            // Returns false when no fallback service exists.
            get { return FallbackService?.IsConnected ?? false; }
        }

        /// <summary>
        /// ファイルのアップロード後にローカルファイルを削除します。
        /// ファイルのアップロードを行います。
        /// 成功時データ全量返却のため、オーバーロードして節約を推奨します。
        /// </summary>
        public ICollection<ServerFileInfo> MoveFiles(ICollection<string> paths, string rootFolder, string serverFolder, bool redirect = false)
        {
            // Uploads through the same write path as WriteFiles, then deletes each local file
            // under rootFolder.
            return Execute(new WebServiceExecuteArgs(nameof(MoveFiles))
            {
                AddHistory = false
            }, () =>
            {
                var fileDataList = CreateFileWriteDataList(paths, rootFolder, serverFolder);
                var dest = MainService.WriteFilesRedirect(LoginKey, fileDataList, redirect);
                // The deletes run only after WriteFilesRedirect returns. An exception from a
                // delete reaches Execute like a server error, so a retry runs both the upload and
                // the deletes again.
                foreach (var x in paths)
                    File.Delete(Path.Combine(rootFolder, x));
                return dest;
            });
        }

        public List<ServerFileReadData2> ReadDriverFolder(string targetFolder)
        {
            // The label and the anonymous object are handed to WebServiceExecuteArgs alongside the
            // call.
            return Execute(new WebServiceExecuteArgs("||ドライバフォルダ取得||", new
            {
                targetFolder
            }), () =>
            {
                return MainService.ReadDriverFolder(LoginKey, targetFolder);
            });
        }

        public List<DriverInfo> ReadDriverListFile()
        {
            return Execute(new WebServiceExecuteArgs("||ドライバファイル取得||", null), () =>
            {
                return MainService.ReadDriverListFile(LoginKey);
            });
        }

        public ServerFileInfo ReadFile(string path, string rootFolder, bool fileOnly = false)
        {
            // Wraps one path in a list; the result is null when the server returns no entry.
            return ReadFiles(List.New(path), rootFolder, fileOnly)
                .FirstOrDefault();
        }

        public ICollection<ServerFileInfo> ReadFiles(ICollection<string> paths, string rootFolder, bool fileOnly = false)
        {
            // Each request carries only a path. Passing false as the third argument to
            // CompareAndReadFiles reads the files, and only the Info part of each result is kept.
            var param = paths.Select(path => new ClientFileInfo() { Path = path }).ToList();
            return CompareAndReadFiles(param, rootFolder, false, fileOnly).Select(x => x.Info).ToList();
        }

        [Obsolete]
        public List<List<string>> ReadUpdateValidList()
        {
            return Execute(new WebServiceExecuteArgs("||更新有効リスト取得||", null), () =>
            {
                return MainService.ReadUpdateValidList(LoginKey);
            });
        }

        public List<MachineInfoKey> ReadUpdateValidKeyList()
        {
            return Execute(new WebServiceExecuteArgs("||更新有効リスト取得||", null), () =>
            {
                return MainService.ReadUpdateValidKeyList(LoginKey);
            });
        }

        public List<Version> ReadUpdateInfo(string softName)
        {
            return Execute(new WebServiceExecuteArgs("||ソフト更新情報取得||", new
            {
                softName
            }), () =>
            {
                // The server's result is copied into a List before it leaves the Execute wrapper.
                return MainService.ReadUpdateInfo(LoginKey, softName).ToList();
            });
        }

        public void RemoveUpdateInfo(string softName, Version version)
        {
            Execute(() =>
            {
                MainService.RemoveUpdateInfo(LoginKey, softName, version);
            });
        }

        public void ClearUpdateInfo(string softName)
        {
            Execute(() =>
            {
                MainService.ClearUpdateInfo(LoginKey, softName);
            });
        }

        public void WriteUpdateInfo(string softName, Version softVer)
        {
            Execute(() =>
            {
                // The version is sent as text; for example, Version(1,2,3) is sent as "1.2.3".
                MainService.WriteUpdateInfo(LoginKey, softName, softVer.ToString());
            });
        }

        public void RemoveUpdateValidList(List<string> mcIds)
        {
            Execute(() =>
            {
                MainService.RemoveUpdateValidList(LoginKey, mcIds);
            });
        }

        public List<GalleVio.ServerFileInfo> SearchFileInfos(string path, bool isRedirect = false, bool recursive = false)
        {
            // These values are only for the execution arguments; the call itself receives them
            // separately.
            var args = new 
            { 
                path,
                isRedirect,
                recursive 
            };
            return Execute(new WebServiceExecuteArgs("||サーバーディレクトリ列挙||", args), () =>
            { 
                return MainService.SearchFileInfos(LoginKey, path, isRedirect, recursive);
            });
        }

        [Obsolete]
        public void SetEditMcList(Dictionary<string, List<string>> values)
        {
            Execute(() =>
            {
                MainService.SetEditMcList(LoginKey, values);
            });
        }

        public void SetEditMcTypeList(Dictionary<int, string> values)
        {
            Execute(() =>
            {
                MainService.SetEditMcTypeList(LoginKey, values);
            });
        }

        public void SetEditToolTypeList(Dictionary<int, string> values)
        {
            Execute(() =>
            {
                MainService.SetEditToolTypeList(LoginKey, values);
            });
        }

        public void StartToolManageLock(string mcId)
        {
            Execute(() =>
            {
                MainService.StartToolManageLock(LoginKey, mcId);
            });
        }

        public bool StartToolManageLock2(ToolManageLockInfo lockInfo)
        {
            // The returned bool is the server's answer to the lock request.
            return Execute(new WebServiceExecuteArgs(nameof(StartToolManageLock2))
            {
                AddHistory = false
            }, () =>
            {
                return MainService.StartToolManageLock2(LoginKey, lockInfo);
            });
        }

        public bool ToolManageLocked(string mcId)
        {
            return Execute(new WebServiceExecuteArgs(nameof(ToolManageLocked))
            {
                AddHistory = false
            }, () =>
            {
                return MainService.ToolManageLocked(LoginKey, mcId);
            });
        }

        public void WriteDriverListFile(List<DriverInfo> infos)
        {
            Execute(() =>
            {
                MainService.WriteDriverListFile(LoginKey, infos);
            });
        }

        public ServerFileInfo WriteFile(string path, string rootFolder)
        {
            // Uses the rootFolder-only WriteFiles overload, which sends an empty serverFolder.
            return WriteFiles(List.New(path), rootFolder)
                .FirstOrDefault();
        }

        public ServerFileInfo WriteFile(string path, string rootFolder, string serverFolder)
        {
            return WriteFiles(List.New(path), rootFolder, serverFolder)
                .FirstOrDefault();
        }

        public ICollection<ServerFileInfo> WriteFiles(ICollection<string> paths, string rootFolder)
        {
            // An empty serverFolder is passed on to CreateFileWriteDataList.
            return WriteFiles(paths, rootFolder, "");
        }

        public ICollection<ServerFileInfo> WriteFiles(ICollection<string> paths, string rootFolder, string serverFolder)
        {
            // The execution arguments carry a log string built from the paths, so the upload can
            // be identified in logs.
            return Execute(new WebServiceExecuteArgs(nameof(WriteFiles))
            {
                AddHistory = false,
                Log = GetPathsLogStr(paths)
            }, () =>
            {
                var fileDataList = CreateFileWriteDataList(paths, rootFolder, serverFolder);
                // Always calls the redirect-capable method with redirect set to false, and returns
                // the server's file info.
                return MainService.WriteFilesRedirect(LoginKey, fileDataList, false);
            });
        }

        /// <summary>
        /// Calls the server directly and bypasses Execute. There is no connection pre-check,
        /// relogin, retry, or Executing/Executed event, and a failure goes straight to
        /// ThrowException without calling DisconnectByException.
        /// </summary>
        public ICollection<ServerFileInfo> WriteFiles(ICollection<ServerFileWriteData> fileDataList, bool redirect = false)
        {
            try
            {
                // These null checks only log; execution continues past them.
                if (fileDataList == null)
                    Ralvero.Common.Data.Log.Add("fileDataList null");

                if (MainService == null)
                    Ralvero.Common.Data.Log.Add("MainService null");

                // A null list is sent as an empty list.
                return MainService.WriteFilesRedirect(LoginKey, fileDataList?.ToList() ?? new List<ServerFileWriteData>(), redirect);
            }
            catch (Exception ex)
            {
                WebService.ThrowException(ex);

                //ここには到達しません。
                return null;
            }
        }

        /// <summary>
        /// Uploads in batches by cumulative file size. The file that reaches splitSize stays in its
        /// batch, so a batch can be larger than splitSize. With splitSize 100 and files of 60, 50
        /// and 30 bytes, the first batch is 60+50=110 and the last is 30. With splitSize 0 or less,
        /// every file is sent on its own.
        /// </summary>
        public void SplitAndWriteFiles(ICollection<string> paths, string rootFolder, string serverFolder, long splitSize, ICancellationPending cancel)
        {
            var batch = new List<string>();
            long batchSize = 0;
            foreach (var path in paths)
            {
                // Cancellation is checked before each file, so batches already sent stay uploaded.
                if (cancel.CancellationPending)
                    ClientApp.ThrowCancel();

                batch.Add(path);
                // The size is read from the local file under rootFolder when the path is added,
                // not at upload time.
                batchSize += rootFolder
                    .ToDir()
                    .GetFile(path)
                    .Length;
                if (batchSize >= splitSize)
                {
                    WriteFiles(batch, rootFolder, serverFolder);
                    batch.Clear();
                    batchSize = 0;
                }
            }

            // Sends whatever remains below the threshold after the loop.
            if (batch.Any())
            {
                WriteFiles(batch, rootFolder, serverFolder);
            }
        }

        /// <summary>
        /// FOAファイルのアップロードを行います。
        /// </summary>
        public ServerFileInfo WriteFoaFile(string rootFolder, string path)
        {
            // Reads the whole file into memory and uploads it under its relative path. The local
            // file is deleted only after the server call returns.
            return Execute(new WebServiceExecuteArgs(nameof(WriteFoaFile))
            {
                AddHistory = false
            }, () =>
            {
                var values = File.ReadAllBytes(Path.Combine(rootFolder, path));
                var writeData = new ServerFileWriteData
                {
                    Path = path,
                    Values = values,
                };
                var result = MainService.WriteFoaFile(LoginKey, writeData);
                File.Delete(Path.Combine(rootFolder, path));
                return result;
            });
        }

        [Obsolete]
        public void WriteOperation(string machineId, int operation)
        {
            Execute(() =>
            {
                MainService.WriteDbOperation(LoginKey, machineId, operation);
            });
        }

        [Obsolete]
        public void WriteOperationWithPcName(string machineId, int operation, string pcName)
        {
            Execute(() =>
            {
                MainService.WriteDbOperationWithPcName(LoginKey, machineId, operation, pcName);
            });
        }

        public void SetMcRealtimeState(McReaitimeState state)
        {
            // The main server is called when connected, and the fallback is also called when it is
            // connected; the last argument is a dump of selected state fields used as the log
            // text.
            ExecuteServerAndFallback(service =>
            {
                service.SetMcRealtimeState(LoginKey, state);
            }, "SetMcRealtimeState", new
            {
                state.OperationType,
                state.ProgramNo,
                state.CurrentOperationElapsedTimes,
                state.PrevIsProcess,
                state.PauseComment
            }.GetDump());
        }

        public bool WriteToolManageFile(string mcId, ServerFileWriteData fileData)
        {
            return Execute(new WebServiceExecuteArgs(nameof(WriteToolManageFile))
            {
                AddHistory = false
            }, () =>
            {
                return MainService.WriteToolManageFile(LoginKey, mcId, fileData);
            });
        }

        private void CheckConnect()
        {
            // Used by Execute when CanCheckConnectBeforeExecute is set: if not connected, it
            // throws instead of attempting a relogin.
            if (IsConnected)
                return;

            throw Exceptions.Communication(ResStr(3));
        }

        public static void CreateFileFromFileData(DirectoryInfo rootDir, ServerFileReadData2 data, bool fileOnly = false)
        {
            // Every write or delete goes through LockForFileAccess, so concurrent callers take
            // turns.
            LockForFileAccess(() =>
            {
                //新規追加時のディレクトリ作成
                var path = fileOnly ? Path.GetFileName(data.Path) : data.Path;
                // With fileOnly the server's folders are dropped; for example, "sub/a.txt" becomes
                // "a.txt" directly under rootDir.
                var file = rootDir.GetFile(path);
                // Rejects any path that resolves outside rootDir, such as one using "..", before
                // anything is created or changed.
                if (!IsInsideDirectory(rootDir, file.FullName))
                    throw new IOException("The path is outside the root folder: " + data.Path);
                // The directory is created even when the entry describes a deletion.
                file.Directory.Create();
                // Info.Exists selects the action: true writes the received bytes, false deletes
                // the local file.
                if (data.Info.Exists)
                    file.WriteAllBytes(data.Values);

                //削除時の処理
                if (!data.Info.Exists)
                    file.Delete();
            });
        }

        /// <summary>
        /// Every caller uses the same fixed name, so all actions passed here run one at a time.
        /// </summary>
        public static void LockForFileAccess(System.Action action)
        {
            //ファイル関連の操作の中でスレッド干渉を避けるメカニズムはクローバル-WindowsのOSミューテックスを使用
            "{067D2697-3192-4917-B12B-E5CE9A060D10}".LockByStr(() => action());
        }

        private void DoWork()
        {
            // The threshold is in minutes; for example, ReloginMinutes 30 with a rate of 1 gives
            // 30.
            var now = ReloginMinutes * AsyncSpeedRateForDebug;
            Log.Add(Current.Method, new
            {
                TimerCounter,
                ReloginDisabled
            }.GetDump());

            if (ReloginDisabled)
                return;

            // The counter goes 0→1, then 1→2 and is reset to 0, so ticks alternate between the
            // connection check and the relogin check.
            TimerCounter++;
            if (TimerCounter > 1)
                TimerCounter = 0;

            switch (TimerCounter)
            {
                //接続チェック
                case 0:
                    if (!IsConnected)
                        Reconnecter.Exec();
                    break;

                //再ログイン
                case 1:
                    // Once the stopwatch has run for the threshold, Reset stops it, and relogin is
                    // allowed again.
                    if (PcAuthenticationErrorStopwatch.Elapsed.TotalMinutes >= now)
                        PcAuthenticationErrorStopwatch.Reset();

                    // While a PC authentication error is still within its window, relogin is
                    // skipped on this tick.
                    if (PcAuthenticationErrorStopwatch.IsRunning)
                        break;

                    // Re-logs in when disconnected or when the last login is at least the
                    // threshold in minutes old.
                    if (!IsConnected || LoginStopwatch.Elapsed.TotalMinutes >= now)
                        Relogin();
                    break;
            }
        }

        public void DebugConnectNetwork()
        {
            Reconnecter.Exec();
        }

        public void SetReconnectSetting(bool enable, DirectoryInfo dir)
        {
            Reconnecter.SetSetting(enable, dir);
        }

        /// <summary>
        /// Adapts a void action to the generic Execute by returning true; CallerMemberName supplies
        /// the calling method's name as MethodName.
        /// </summary>
        internal void Execute(Ralvero.Common.Action func, [System.Runtime.CompilerServices.CallerMemberName]string name = "", string log = "")
        {
            Execute(new WebServiceExecuteArgs(nameof(Execute))
            {
                Log = log,
                AddHistory = false,
                MethodName = name
            }, () =>
            {
                func();
                return true;
            });
        }

        private void Execute(bool forRelogin, Ralvero.Common.Action func, [System.Runtime.CompilerServices.CallerMemberName]string name = "", string log = "")
        {
            Execute(new WebServiceExecuteArgs(nameof(Execute))
            {
                ForRelogin = forRelogin,
                Log = log,
                AddHistory = false,
                MethodName = name
            }, () =>
            {
                func();
                return true;
            });
        }

        /// <summary>
        /// Like the previous overload, but also sets CanRetry, which controls whether the single
        /// retry in Execute is allowed.
        /// </summary>
        internal void Execute(bool forRelogin, bool canRetry, Ralvero.Common.Action func, [System.Runtime.CompilerServices.CallerMemberName]string name = "", string log = "")
        {
            Execute(new WebServiceExecuteArgs(nameof(Execute))
            {
                ForRelogin = forRelogin,
                CanRetry = canRetry,
                Log = log,
                AddHistory = false,
                MethodName = name
            }, () =>
            {
                func();
                return true;
            });
        }

        /// <summary>
        /// Runs a server call with no synchronization context: Mono's HTTP client goes on with a call through the
        /// calling thread's context, and a window's thread that waits for the answer never runs it.
        /// </summary>
        internal static TResult WithoutSynchronizationContext<TResult>(System.Func<TResult> func)
        {
            // The previous context is saved here and restored in finally, so the caller gets it
            // back even when func throws.
            var context = SynchronizationContext.Current;
            SynchronizationContext.SetSynchronizationContext(null);
            try { return func(); }
            finally { SynchronizationContext.SetSynchronizationContext(context); }
        }

        internal TResult Execute<TResult>(WebServiceExecuteArgs args, System.Func<TResult> func)
        {
            // Wraps one attempt. The same args object is reused on a retry, so the second attempt
            // overwrites BeginDate, EndDate and IsSuccess.
            var _func = new System.Func<TResult>(() =>
            {
                try
                {
                    args.BeginDate = DateTimeOffset.Now;
                    args.EndDate = default(DateTimeOffset);
                    args.IsSuccess = false;
                    Executing.Invoke(this, args);

                    var result = WithoutSynchronizationContext(func);
                    // IsSuccess is set only when func returns; Executed still runs in finally on
                    // failure, with IsSuccess false.
                    args.IsSuccess = true;
                    return result;
                }
                finally
                {
                    args.EndDate = DateTimeOffset.Now;
                    Executed.Invoke(this, args);
                }
            });

            // The whole pipeline, including the retry, runs inside Skin.Log, labelled with this
            // type's name plus MethodName and the log text.
            return Skin.Log(this.Method().TypeName, args.MethodName + " " + args.Log, () =>
            {
                try
                {
                    // Calls marked ForRelogin skip the pre-check. The others, under
                    // ServiceExecLockObj, either fail fast through CheckConnect or re-log in when
                    // disconnected.
                    if (!args.ForRelogin)
                    {
                        lock (ServiceExecLockObj)
                        {
                            if (CanCheckConnectBeforeExecute)
                                CheckConnect();
                            else
                                ReloginIfDisconnected();
                        }
                    }
                    // The timer starts after the pre-check, so only the call's own time counts
                    // toward the two-minute limit.
                    var timer = Stopwatch.StartNew();
                    try
                    {
                        return _func();
                    }
                    catch (Exception ex)
                    {
                        //あまりに時間がかかった場合は2分で例外
                        if (timer.Elapsed > 2.Minute())
                            throw;

                        //リトライ不可の指定の場合は即例外
                        if (!args.CanRetry)
                            throw;

                        //再ログイン関数実行は即例外
                        if (args.ForRelogin)
                            throw;

                        // Marks the link down when the exception qualifies, re-logs in under the
                        // same lock as the pre-check, then runs the call exactly once more. If
                        // that attempt fails, the error goes to the outer catch.
                        DisconnectByException(ex);
                        lock (ServiceExecLockObj)
                        {
                            ReloginIfDisconnected();
                        }
                        return _func();
                    }
                }
                catch (Exception ex)
                {
                    // Every final failure, including one from the pre-check, updates the
                    // connection state first, then is mapped by ThrowException.
                    DisconnectByException(ex);
                    ThrowException(ex);
                    //ここには到達しません。
                    return default(TResult);
                }
            });
        }

        internal TResult ExecuteWithFallback<TResult>(WebServiceExecuteArgs args, System.Func<IFallbackMethods, TResult> func)
        {
            // When disconnected with a fallback available, the fallback is called directly, with
            // no events, pre-check or retry.
            if (!IsConnected && FallbackService != null)
                return func(FallbackService);

            try
            {
                return Execute(args, () => func(MainService));
            }
            catch
            {
                // The fallback is used only if the failure left IsConnected false, for example
                // through DisconnectByException. A FaultException without a login error keeps the
                // connection and is rethrown.
                if (!IsConnected && FallbackService != null)
                    return func(FallbackService);

                throw;
            }
        }

        internal void ExecuteWithFallback(System.Action<IFallbackMethods> func, [System.Runtime.CompilerServices.CallerMemberName]string name = "", string log = "")
        {
            ExecuteWithFallback(new WebServiceExecuteArgs(nameof(ExecuteWithFallback))
            {
                Log = log,
                AddHistory = false,
                MethodName = name
            }, service =>
            {
                func(service);
                return true;
            });
        }

        internal TResult ExecuteServerAndFallback<TResult>(WebServiceExecuteArgs args, System.Func<IFallbackMethods, TResult> func)
        {
            try
            {
                // When connected, the main server's result is the one returned; the fallback is
                // called only as a copy.
                if (IsConnected)
                {
                    if (FallbackService == null)
                        return Execute(args, () => func(MainService));

                    if (FallbackService != null)
                    {
                        TResult result = Execute(args, () => func(MainService));
                        // The fallback's result is discarded. If it throws while the main server
                        // is still connected, the catch below rethrows it.
                        if (FallbackService.IsConnected)
                            Execute(args, () => func(FallbackService));

                        return result;
                    }
                }
                else
                {
                    // When disconnected, the fallback alone is called, directly and without
                    // Execute.
                    if (FallbackService != null)
                        return func(FallbackService);
                }

                // Reached only when disconnected with no fallback, so Execute's pre-check either
                // fails or re-logs in first.
                return Execute(args, () => func(MainService));
            }
            catch
            {
                // A failure that leaves the connection down is answered by the fallback when one
                // exists.
                if (!IsConnected && FallbackService != null)
                    return func(FallbackService);

                throw;
            }
        }

        internal void ExecuteServerAndFallback(System.Action<IFallbackMethods> func, [System.Runtime.CompilerServices.CallerMemberName]string name = "", string log = "")
        {
            ExecuteServerAndFallback(new WebServiceExecuteArgs(nameof(ExecuteServerAndFallback))
            {
                Log = log,
                AddHistory = false,
                MethodName = name
            }, service =>
            {
                func(service);
                return true;
            });
        }

        /// <summary>
        /// Decides whether an exception means the connection is lost. If any type name contains
        /// "FaultException", the connection is kept unless a name also contains "LoginException".
        /// Every other exception, such as EndpointNotFoundException, marks it disconnected.
        /// </summary>
        private void DisconnectByException(Exception ex)
        {
            var ary = ex.GetAllTypeFullNames();
            if (ary.Any(x => x.Contains("FaultException")))
            {
                if (!ary.Any(x => x.Contains("LoginException")))
                    return;
            }

            // Setting false does not raise LoginEnd; that happens only on the change to true.
            IsConnected = false;
        }

        /// <summary>
        /// Raised by the IsConnected setter when the connection becomes true.
        /// </summary>
        protected virtual void OnLoginEnd()
        {
            LoginEnd.Invoke(this, EventArgs.Empty);
        }

        private ServerFileReadData2 ReadToolManageFile(string mcId)
        {
            // Same Execute pipeline as the public reads, including the pre-check and a single
            // retry.
            return Execute(new WebServiceExecuteArgs(nameof(ReadToolManageFile))
            {
                AddHistory = false
            }, () =>
            {
                return MainService.ReadToolManageFile(LoginKey, mcId);
            });
        }
        #endregion
    }
}
