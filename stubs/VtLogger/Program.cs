// Stand-in for VtLogger.exe (the vibration logger program 051 starts as VtLogger\VtLogger.exe with /RemoteKey=KEY).
// It connects back to the viewer's VtLoggerRemoteServer, opens 031's Vt as the viewer asks (its debug mode is the
// only one these machines can run: no DAQ driver), sends each record Vt gives, and answers the spectra.
// The sensors: Vt's debug records are flat, so the signal on the sensors (volts, one line "ch1,ch2" a sample) is read
// from the CSV file that VTLOGGER_SIGNAL names, and played from the start onto the records, again from the start at
// its end (as a hammer test's hits come one after another).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;
using EvlaTix.VtDeviceLib;
using NWaves.Transforms;

namespace EvlaTix.VtLogger
{
    class Program
    {
        static void Main(string[] args)
        {
            var key = args.Select(x => x.Split(new[] { '=' }, 2)).Where(x => x.Length == 2 && x[0] == "/RemoteKey").Select(x => x[1]).FirstOrDefault();
            if (key == null) return;
            var client = new VtLoggerClient();
            client.Connect(key);
            // Ends on ExitClient, or when the viewer is gone
            while (!client.Exited.WaitOne(500) && client.IsConnected) { }
            client.CloseVt();
        }
    }

    class VtLoggerClient : VtLoggerRemoteClientBase
    {
        public ManualResetEvent Exited { get; } = new ManualResetEvent(false);
        Vt Vt { get; set; }
        List<double[]> Signal { get; set; } = new List<double[]>();
        int played;

        public override VtOpenResult OpenAndStartVt(VtOpenConfig config)
        {
            try
            {
                CloseVt();
                Vt = new Vt();
                Vt.Init(config.IsDebug);
                for (int i = 0; i < 300 && !Vt.Initialized; i++) Thread.Sleep(10);
                if (!Vt.Initialized) return new VtOpenResult { ErrMsg = "DAQ device not found" };
                Signal = ReadSignal(config.ChCount);
                played = 0;
                Vt.AdValueRefresh += Vt_AdValueRefresh;
                Vt.Start(config.SamplingFreq, config.ChCount, (int)(config.SamplingFreq / 10));
                Server.AddLog($"VtLogger started: {config.SamplingFreq} Hz, {config.ChCount} ch, debug={config.IsDebug}");
                return new VtOpenResult { IsSuccess = true };
            }
            catch (Exception ex)
            {
                return new VtOpenResult { ErrMsg = ex.Message };
            }
        }

        static List<double[]> ReadSignal(int chCount)
        {
            var path = Environment.GetEnvironmentVariable("VTLOGGER_SIGNAL");
            if (string.IsNullOrEmpty(path) || !File.Exists(path)) return new List<double[]>();
            return File.ReadLines(path).Where(x => x.Trim() != "")
                .Select(x => x.Split(',').Take(chCount).Select(double.Parse).ToArray()).ToList();
        }

        void Vt_AdValueRefresh(object sender, EventArgs e)
        {
            var values = Vt.GetAdValue();
            var count = values.Values.FirstOrDefault()?.Count ?? 0;
            lock (Signal)
            {
                for (int i = 0; i < count && Signal.Count > 0; i++)
                {
                    var sample = Signal[played++ % Signal.Count];
                    for (int ch = 1; ch <= sample.Length; ch++)
                        if (values.TryGetValue(ch, out var list)) list[i] += sample[ch - 1];
                }
            }
            try { Server.RefreshAdValue(new VtAdValue { AdValues = values }); }
            catch (Exception) { Exited.Set(); }
        }

        public override void CloseVt()
        {
            if (Vt == null) return;
            Vt.AdValueRefresh -= Vt_AdValueRefresh;
            Vt.Term();
            Vt = null;
        }

        public override List<double> GetFft(List<double> values, int fftSize) => Vt.GetFft(values, fftSize);

        /// <summary>
        /// Vt's own spectrum; in its debug mode Vt computes no complex spectrum (the vendor's analysis is skipped),
        /// so that is taken with NWaves' FFT of the values (zero-padded or cut to fftSize).
        /// </summary>
        public override VtFftResult GetFftWithAnalysisMode(List<double> values, int fftSize, int analysisMode, int windowType)
        {
            var (re, im, _) = Vt.GetFftWithAnalysisMode(values, fftSize, analysisMode, windowType);
            if (re.All(x => x == 0) && im.All(x => x == 0))
            {
                var r = new double[fftSize];
                var i = new double[fftSize];
                values.Take(fftSize).ToArray().CopyTo(r, 0);
                new Fft64(fftSize).Direct(r, i);
                re = r.ToList();
                im = i.ToList();
            }
            return new VtFftResult { Real = re, Imaginary = im };
        }

        public override void ExitClient()
        {
            Exited.Set();
        }
    }
}
