// Stand-in: the IPC contract between 051's VtLoggerRemoteServer (in the viewer) and VtLogger.exe, written from
// its callers (VtLoggerRemoteServer, VtLoggerSeq, DataLoggingSeq); the program that held it is not in the tree.
using System;
using System.Collections.Generic;
using Ralvero.Common;

namespace EvlaTix.VtLogger
{
    /// <summary>The viewer's side: VtLogger.exe connects back to it under the same remote key</summary>
    public abstract class VtLoggerRemoteServerBase : IpcServerBase<VtLoggerRemoteServerBase, VtLoggerRemoteClientBase>
    {
        public const string ObjectName = "VtLogger";

        protected VtLoggerRemoteServerBase(string remoteKey) : base(remoteKey, ObjectName) { }

        /// <summary>A log line of the logger program</summary>
        public abstract void AddLog(string msg, bool err = false);

        /// <summary>A record of every channel, sent by the logger as it arrives</summary>
        public abstract void RefreshAdValue(VtAdValue adValue);

        public VtOpenResult OpenAndStartVt(VtOpenConfig config) => Client.OpenAndStartVt(config);

        public void CloseVt()
        {
            if (IsConnected) Client.CloseVt();
        }

        public List<double> GetFft(List<double> values, int fftSize) => Client.GetFft(values, fftSize);

        public VtFftResult GetFftWithAnalysisMode(List<double> values, int fftSize, int analysisMode, int windowType)
            => Client.GetFftWithAnalysisMode(values, fftSize, analysisMode, windowType);
    }

    /// <summary>The logger program's side</summary>
    public abstract class VtLoggerRemoteClientBase : IpcClientBase<VtLoggerRemoteServerBase, VtLoggerRemoteClientBase>
    {
        public void Connect(string remoteKey) => Connect(remoteKey, VtLoggerRemoteServerBase.ObjectName);

        public abstract VtOpenResult OpenAndStartVt(VtOpenConfig config);
        public abstract void CloseVt();
        public abstract List<double> GetFft(List<double> values, int fftSize);
        public abstract VtFftResult GetFftWithAnalysisMode(List<double> values, int fftSize, int analysisMode, int windowType);
        public abstract void ExitClient();
    }

    /// <summary>How the device is opened</summary>
    [Serializable]
    public class VtOpenConfig
    {
        public bool IsDebug { get; set; }
        /// <summary>Sampling frequency [Hz]</summary>
        public double SamplingFreq { get; set; }
        public int ChCount { get; set; }
    }

    [Serializable]
    public class VtOpenResult
    {
        public bool IsSuccess { get; set; }
        public string ErrMsg { get; set; } = "";
    }

    /// <summary>One record: channel number (1-based) → values</summary>
    [Serializable]
    public class VtAdValue
    {
        public Dictionary<int, List<double>> AdValues { get; set; } = new Dictionary<int, List<double>>();
    }

    /// <summary>A complex spectrum, FFTSize bins</summary>
    [Serializable]
    public class VtFftResult
    {
        public List<double> Real { get; set; } = new List<double>();
        public List<double> Imaginary { get; set; } = new List<double>();
    }
}
