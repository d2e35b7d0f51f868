/*
 * Drives one acquisition device and publishes its latest samples. Init allocates the parameter
 * blocks, starts a background polling loop and unlocks the analysis library asynchronously, after
 * which Initialized becomes true; Start then configures the device and sets Started. The loop
 * copies each filled record buffer into AdValues, acknowledges it and raises AdValueRefresh, while
 * GetAdValue and GetFft read AdValues. Term cancels the loop before stopping acquisition and
 * freeing the parameter memory.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.VtDeviceLib;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Security.Cryptography.X509Certificates;

namespace EvlaTix.VtDeviceLib {
    public class Vt {

        SamplingParameters SamplingParam;
        TriggerParameters TriggerParam;
        DAQData Data;

        public bool Initializing { get; private set; }

        public bool Initialized { get; set; }
        bool Started { get; set; }
        AsyncWork? LoggingWork { get; set; }
        VtMsgBoxCloser? MsgBoxCloser { get; set; }


        /// <summary>
        /// Any earlier closer and loop are shut down first, so Init can run again. IsDebug is set
        /// before any VtLib call. Initialized stays false until Spa_Unlock finishes on the async
        /// path, and Start returns without effect until then.
        /// </summary>
        public void Init(bool isDebug) {
            Skin.Log(method: this.Method(), msg: new { isDebug }.GetDump(), act: () => {
                Initializing = true;
                MsgBoxCloser?.Term();
                MsgBoxCloser = new();
                VtLib.IsDebug = isDebug;
                Initialized = false;
                SamplingParam.AllocateMemory();
                TriggerParam.AllocateMemory();
                LoggingWork?.CancelAndWait(3.Sec());
                LoggingWork = new();
                LoggingWork.Start(DoLoggingWork);
                Skin.Async(() => {
                    Skin.Log(method: this.Method(), msg: nameof(VtLib.Spa_Unlock), act: () => {
                        VtLib.Spa_Unlock(0, 0, 0, 8);
                        Initialized = true;
                        Initializing = false;
                    });
                });
                LogSw.Restart();
            });
        }

        /// <summary>
        /// The loop is canceled first so it stops reading device buffers before Stop and FreeMemory
        /// run.
        /// </summary>
        public void Term() {
            Skin.Log(method: this.Method(), msg: "", act: () => {
                LoggingWork?.CancelAndWait(3.Sec());
                LoggingWork = null;
                Stop();
                TriggerParam.FreeMemory();
                SamplingParam.FreeMemory();
                MsgBoxCloser?.Term();
                Initialized = false;
            });
        }
        /// <summary>
        /// Per-channel sample lists keyed from 1, as the loop's ch - 1 offset shows; the loop,
        /// ClearAdValues and GetAdValue all hold lock(this) while touching it.
        /// </summary>
        OneBasedList<List<double>> AdValues { get; } = new();
        Stopwatch AdValueStopwatch { get; } = new();
        /// <summary>
        /// Each pass returns early unless both Initialized and Started are true; in debug mode,
        /// buffer 0's count is forced to 100 so data appears without a device. The loop takes the
        /// first of buffers 0 and 1 with a nonzero count. After a 10 ms pause, it splits
        /// RecordLength × channels doubles from the start of pCalibratedData by channel; with
        /// RecordLength 1024, channel 2 gets values 1024–2047. It then acknowledges the buffer and
        /// notifies listeners.
        /// </summary>
        unsafe void DoLoggingWork() {
            LoggingWork!.CancelableWhile(1.MSec(), () => {
                Skin.ExceptionResult(() => {
                    Skin.Invoke(() => {
                        if (Initialized.Not() || Started.Not()) {
                            return;
                        }
                        if (VtLib.IsDebug) {
                            *Data.pRecordDataCount = 100;
                        }
                        int i = -1;
                        for (int ch = 0; ch <= 1; ++ch) {
                            if (Data.pRecordDataCount[ch] != 0) {
                                i = ch;
                                break;
                            }
                        }
                        if (i < 0) {
                            return;
                        }
                        10.MSec().Sleep();
                        var adValues = Pointer.ToList<double>(Data.pCalibratedData, (int)SamplingParam.RecordLength * SamplingParam.SamplingChannels);
                        lock (this) {
                            foreach (int ch in AdValues.Keys.ToList()) {
                                AdValues[ch] = adValues.GetRange((int)SamplingParam.RecordLength * (ch - 1), (int)SamplingParam.RecordLength);
                            }
                        }
                        VtLib.Acknowledge(RecordBufferNum: i);
                        OnAdValueRefresh();
                        AdValueStopwatch.Restart();
                    });
                    // Checked on every pass, even when the early return skipped the read, so
                    // AdValues is emptied once no refresh has happened for over 3 s.
                    if (AdValueStopwatch.Elapsed > 3.Sec()) {
                        ClearAdValues();
                    }
                });
            });
        }

        public event EventHandler AdValueRefresh = delegate { };

        public Stopwatch LogSw { get; set; } = new();

        /// <summary>
        /// Does nothing while not Initialized. The native calls run in a fixed order: type,
        /// sampling, trigger and data buffers, then SetParameters(2), whose -1 result means no
        /// device and throws, then SetParameters(4). AdValues is resized to the channel count
        /// before acquisition starts.
        /// </summary>
        public void Start(double samplingFreq, int chCount, int recordLength) {
            Skin.Log(method: this.Method(), msg: new { samplingFreq, chCount, recordLength }.GetDump(), act: () => {
                if (Initialized.Not()) {
                    return;
                }
                SamplingParam.Init(samplingFreq, chCount, recordLength);
                TriggerParam.Init();
                VtLib.SetDAQType(0);
                VtLib.SetSamplingParameters(SamplingParam);
                VtLib.SetTriggerParameters(TriggerParam);
                Data.Init(SamplingParam);
                VtLib.SetDAQData(Data);
                if (VtLib.SetParameters(2) == -1) {
                    App.ThrowException("DAQ device not found");
                }
                VtLib.SetParameters(4);
                ClearAdValues();
                VtLib.Start();
                Started = true;
                LogSw.Restart();
            });
        }

        /// <summary>
        /// VtLib.Stop is called only after a Start; Started is reset and the values are cleared
        /// either way, so Stop can be called again.
        /// </summary>
        public void Stop() {
            Skin.Log(method: this.Method(), msg: "", act: () => {
                if (Started) {
                    VtLib.Stop();
                }
                Started = false;
                ClearAdValues();
            });
        }

        /// <summary>
        /// One key per sampling channel, each with a fresh empty list, so readers see no stale
        /// samples.
        /// </summary>
        void ClearAdValues() {
            lock (this) {
                AdValues.Resize(SamplingParam.SamplingChannels);
                foreach (int ch in AdValues.Keys.ToList()) {
                    AdValues[ch] = new();
                }
            }
        }

        protected virtual void OnAdValueRefresh() {
            AdValueRefresh(this, EventArgs.Empty);
        }

        public Dictionary<int, List<double>> GetAdValue() {
            Dictionary<int, List<double>> r = new();
            lock (this) {
                foreach (var item in AdValues) {
                    var (i, values) = item;
                    r[i] = values.ToList();
                }
            }
            return r;
        }

        public List<double> GetFft(List<double> values, int fftSize) {
            return GetFftWithAnalysisMode(values, fftSize, 0, 40).fftPhaseAlignList;
        }
        /// <summary>
        /// Detail logging is on only when more than 5 s have passed since LogSw was last restarted,
        /// so rapid calls log nothing. In debug mode each phase bin becomes noise of 0–0.0001. Bins
        /// whose index mod 60 equals the current second gain 1.0, and the neighbouring seconds gain
        /// 0.3; at second 17, bins 17 and 77 gain 1.0 and bins 16, 18, 76 and 78 gain 0.3.
        /// </summary>
        public (List<double> fftXList, List<double> fftYList, List<double> fftPhaseAlignList) GetFftWithAnalysisMode(List<double> values, int fftSize, int analysisMode, int windowType) {
            App.DetailLogEnabled = LogSw.Elapsed > 5.Sec();
            LogSw.Restart();
            App.AddDetailLog(this.Method(), $"Start valuesCount={values?.Count} fftSize={fftSize} analysisMode={analysisMode}");
            var windowOverlapPercent = 0.0;
            var (fftXList, fftYList, fftPhaseAlignList) = VtLib.SpectrumAnalysisSignalChannel(values, fftSize, windowType, windowOverlapPercent, analysisMode);
            if (VtLib.IsDebug) {
                fftPhaseAlignList = Utils.GetRandoms(fftPhaseAlignList.Count, 0.0, 2.105955e-06).ToList();
                foreach (int i in fftPhaseAlignList.Indexes().ToList()) {
                    fftPhaseAlignList[i] = Utils.GetRandom(0.0, 0.0001);
                    var now = DateTime.Now;
                    if (i % 60 == now.Second) {
                        fftPhaseAlignList[i] += 1.0;
                    }
                    if (i % 60 == (now + 1.Sec()).Second) {
                        fftPhaseAlignList[i] += 0.3;
                    }
                    if (i % 60 == (now - 1.Sec()).Second) {
                        fftPhaseAlignList[i] += 0.3;
                    }
                }
            }
            App.AddDetailLog(this.Method(), "End");
            return (fftXList, fftYList, fftPhaseAlignList);
        }

        /// <summary>
        /// Returns an empty list when not initialized, not started, ch is above the channel count,
        /// or ch holds no samples; otherwise it returns the FFT of that channel's current list.
        /// </summary>
        public List<double> GetFft(int ch, int fftSize) {
            if (Initialized.Not()) {
                return new();
            }
            if (Started.Not()) {
                return new();
            }
            if (ch > SamplingParam.SamplingChannels) {
                return new();
            }
            List<double>? values = AdValues.ValueOrDefault(ch);
            if (values.IsNullOrEmpty()) {
                return new();
            }
            return GetFft(values, fftSize);
        }

    }
}
