/*
 * Hosts the server end of a remote link to a separate VtLogger.exe process: Init starts that
 * process with the connection key, Term asks it to exit and disconnects, and AD values the client
 * pushes come back out as the AdValueRefresh event. VtLoggerSeq creates it, calls Init, then waits
 * for IsConnected.
 */
using System;
using System.Diagnostics;
using System.IO;
using Ralvero.Common.Data;
using EvlaTix.KMVL;
using EvlaTix.VtLogger;
using JetBrains.Annotations;

namespace EvlaTix.VibrationStabilityLimitLine.VtRemote
{
    public class VtLoggerRemoteServer : VtLoggerRemoteServerBase
    {
        /// <summary>
        /// 通信経路ごとに異なるキー。
        /// </summary>
        private string RemoteKey { get; }

        /// <summary>
        /// 生成
        /// </summary>
        /// <param name="remoteKey">接続キー 通信経路ごとに異なるキー 同一マシン上で複数の異なるサーバー通信を使う場合に必要</param>
        public VtLoggerRemoteServer(string remoteKey) : base(remoteKey)
        {
            RemoteKey = remoteKey;
        }

        /// <summary>
        /// クライアントプロセスを起動
        /// </summary>
        public void Init()
        {
            const string EXE_FILENAME = "VtLogger.exe";

            //VtLogger.exeが見つからなかったらinitしない
            var exePath = Program.Viewer.ExePath;
            var dirPath = Path.Combine(exePath, "VtLogger").ToDir();
            var exeFile = dirPath.GetFile(EXE_FILENAME);
            // A missing executable ends Init silently, with nothing logged; the caller only
            // notices because the client never connects.
            if (exeFile.Exists.Not())
                return;

            Program.AddLog(this.Method(nameof(Init)), $"exeFile={exeFile.FullName}");
            // The key is passed as /RemoteKey so the started client can use the same key this
            // server was created with.
            var info = new ProcessStartInfo(exeFile.FullName, arguments: $"/RemoteKey={RemoteKey}")
            {
                WindowStyle = ProcessWindowStyle.Minimized,
            };
            // Process.Start can return null; disposing the Process object frees its handle and
            // leaves the started process running.
            Process.Start(info)?.Dispose();
        }

        /// <summary>
        /// クライアントプロセスを終了
        /// </summary>
        public void Term()
        {
            if (IsConnected.Not())
                return;

            Program.AddLog(this.Method(nameof(Term)), "");
            // Errors from ExitClient are ignored so Disconnect still runs.
            Skin.ExceptionIgnore(() => Client.ExitClient());
            Disconnect();
        }

        /// <inheritdoc/>
        public override void AddLog(string msg, bool err = false)
        {
            Program.AddLog(nameof(VtLogger), msg, err);
        }

        /// <inheritdoc/>
        public override void RefreshAdValue(VtAdValue adValue)
        {
            OnAdValueRefresh(adValue);
        }

        /// <summary>
        /// AD値を更新した
        /// </summary>
        public event EventHandler<AdValueEventArgs> AdValueRefresh = (c, e) => { };

        /// <summary>
        /// AD値を更新した
        /// </summary>
        /// <param name="adValue">AD値</param>
        protected virtual void OnAdValueRefresh(VtAdValue adValue) => AdValueRefresh(this, new AdValueEventArgs(adValue));
    }
}
