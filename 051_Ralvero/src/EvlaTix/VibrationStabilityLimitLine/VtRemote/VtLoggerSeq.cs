using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMVL;
using EvlaTix.VtLogger;
using JetBrains.Annotations;

namespace EvlaTix.VibrationStabilityLimitLine.VtRemote
{
    /// <summary>
    /// Owns one remote server and its logger process for measuring and FFT; the fixed key keeps it
    /// apart from the logger window's connection.
    /// </summary>
    public class VtLoggerSeq
    {
        /// <summary>
        /// 接続キー
        /// </summary>
        private const string RemoteKey = "VtLogger_CB2BEADD";

        /// <summary>
        /// Null before Connect and after Disconnect.
        /// </summary>
        [CanBeNull]
        private VtLoggerRemoteServer RemoteServer { get; set; }
        /// <summary>
        /// Receives each AD value forwarded from the server; while it is null, values are dropped.
        /// </summary>
        internal Action<VtAdValue> AdValueRefreshAct { get; set; }

        /// <summary>
        /// VtLoggerクライアントプロセス起動&リモート接続
        /// (Loggerウィンドウで用いているのと別のプロセス/別キー)
        /// </summary>
        public void Connect()
        {
            // Calling Connect again while a server exists does nothing.
            if (RemoteServer != null)
                return;
            RemoteServer = new VtLoggerRemoteServer(RemoteKey);
            // The handler is attached before Init starts the process, so AD values sent right
            // after connecting are not missed.
            RemoteServer.AdValueRefresh += Remote_AdValueRefresh;
            RemoteServer.Init();

            //接続確認 接続完了するまでループで待つ
            Skin.Log(this.Method(nameof(Connect)), "ConnectedCheck", () =>
            {
                // Blocks the caller, checking every 1 ms, until the client connects or 10 s pass.
                var stw = System.Diagnostics.Stopwatch.StartNew();
                while (RemoteServer.IsConnected.Not() && stw.Elapsed < 10.Sec())
                    1.MSec().Sleep();
            });
            // A client that never connected (no VtLogger.exe, or it did not start) fails the
            // connect, and the server is released and dropped so that a later Connect starts again.
            if (RemoteServer.IsConnected.Not())
            {
                System.Runtime.Remoting.RemotingServices.Disconnect(RemoteServer);
                Disconnect();
                Program.ThrowException(ResStr(1));
            }
        }

        /// <summary>
        /// Ad値 更新
        /// </summary>
        /// <param name="sender">サーバー通信設定</param>
        /// <param name="e">Ad値イベント</param>
        private void Remote_AdValueRefresh(object sender, AdValueEventArgs e)
            => AdValueRefreshAct?.Invoke(e.AdValue);

        /// <summary>
        /// VT接続設定
        /// </summary>
        private VtOpenConfig VtConfig => new VtOpenConfig
        {
            IsDebug = ViewerPlugin.Config.SensorConfig.VtIsDebug,
            SamplingFreq = 16000, //サンプリング周波数[Hz]
            ChCount = 2, //2ch
        };

        /// <summary>
        /// 計測開始(プロジェクト毎に呼ばれる)
        /// </summary>
        /// <returns>開始できたかどうか</returns>
        public bool OpenAndStartVt()
        {
            // RemoteServer is null before Connect and after Disconnect.
            if (RemoteServer == null)
                Program.ThrowException(ResStr(1));

            try
            {
                var result = RemoteServer.OpenAndStartVt(VtConfig);

                if (result.IsSuccess.Not())
                    Program.ThrowException(result.ErrMsg);

                return true;
            }
            catch (Exception e)
            {
                Program.ThrowException(e, "");
                return false;
            }
        }

        /// <summary>
        /// 計測停止/切断(全プロジェクト終了時に呼ばれる)
        /// </summary>
        public void Disconnect()
        {
            // The handler is detached first so no AD value reaches AdValueRefreshAct during
            // shutdown.
            if (RemoteServer != null)
                RemoteServer.AdValueRefresh -= Remote_AdValueRefresh;

            // VT is closed before Term ends the client process; Term skips the exit when not
            // connected.
            RemoteServer?.CloseVt();
            RemoteServer?.Term();
            // Cleared so that a later Connect starts a new process.
            RemoteServer = null;
        }

        /// <summary>
        /// FFTでパワースペクトル計算
        /// </summary>
        /// <param name="values">波形データ</param>
        /// <param name="fftSize">FFTサイズ</param>
        /// <returns>パワースペクトル</returns>
        public List<double> GetFft(List<double> values, int fftSize) =>
            RemoteServer.GetFft(values, fftSize);

        /// <summary>
        /// Like GetFft, this needs a prior Connect, because RemoteServer is null otherwise.
        /// </summary>
        public VtFftResult GetFftWithAnalysisMode(List<double> values, int fftSize, int analysisMode, int windowType) =>
            RemoteServer.GetFftWithAnalysisMode(values, fftSize, analysisMode, windowType);

        #region リソース文字列

        /// <summary>
        /// リソース文字列取得
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>文字列</returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(VtLoggerSeq), no);

        #endregion リソース文字列
    }

    /// <summary>
    /// AD値イベント引数
    /// </summary>
    public class AdValueEventArgs : EventArgs
    {
        /// <summary>
        /// AD値
        /// </summary>
        public VtAdValue AdValue { get; }

        /// <summary>
        /// 生成
        /// </summary>
        /// <param name="adValue">AD値</param>
        public AdValueEventArgs(VtAdValue adValue)
        {
            AdValue = adValue;
        }
    }
}
