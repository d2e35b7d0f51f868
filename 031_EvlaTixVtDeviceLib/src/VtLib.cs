/*
 * Thin wrappers over the native acquisition (vtDAQLV.dll) and signal-analysis (vtSPA.dll) entry
 * points. Each public or internal wrapper checks IsDebug first and, when it is set, returns 0 or
 * does nothing without touching native code, so the library runs without the DLLs or a device.
 * Outside debug mode, the struct wrappers unpack their fields into native arguments, Start turns
 * negative status codes into exceptions, and SpectrumAnalysisSignalChannel pins managed arrays for
 * the native FFT routine.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EvlaTix.VtDeviceLib {
    /// <summary>
    /// IsDebug here is process-wide state shared by every Vt instance.
    /// </summary>
    static class VtLib {
        /// <summary>
        /// The DLL is loaded on the first call to one of these imports, so a run that stays in
        /// debug mode never loads it.
        /// </summary>
        [DllImport("vtDAQLV.dll")]
        private static extern int DAQLV_SetDAQType(ushort Type);
        [DllImport("vtDAQLV.dll")]
        private unsafe static extern int DAQLV_SetSamplingParameters(double SamplingFrequency, ushort SamplingChannels, ushort SamplingBitResolution, uint RecordLength, ushort DeviceNo, ushort* pChannelNo, double* pHighLimit, double* pLowLimit, ushort* pTerminalConfiguration, ushort* pCouplingType, double* pReservedDouble, uint* pReservedDWORD);
        [DllImport("vtDAQLV.dll")]
        private unsafe static extern int DAQLV_SetTriggerParameters(ushort TriggerMode, ushort TriggerSource, ushort TriggerEdge, double TriggerLevelPercent, double TriggerDelayPercent, ushort ExtChannelNo, byte RecordMode, byte HardwareTrigger, double* pReservedDouble, uint* pReservedDWORD);
        [DllImport("vtDAQLV.dll")]
        private unsafe static extern int DAQLV_SetDAQData(byte* ppRecordData, int* pRecordDataCount, uint RecordBufferCount, uint* RecordedTriggerLevelBefore, uint* RecordedTriggerLevelAfter, uint* RecordedTriggerLevel, uint* RecordedTimeStampInSeconds, uint* RecordedTimeStampInMilliSeconds, ushort* Status, double* pReservedDouble, uint* pReservedDWORD, uint dwCallBack, uint fdwOpen, double* pCalibratedData, ushort CalibrationMode);
        [DllImport("vtDAQLV.dll")]
        private static extern int DAQLV_SetParameters(uint fdwOpen);
        [DllImport("vtDAQLV.dll")]
        private static extern int DAQLV_Start();
        [DllImport("vtDAQLV.dll")]
        private static extern int DAQLV_Stop();
        [DllImport("vtDAQLV.dll")]
        private static extern int DAQLV_Acknowledge(int RecordBufferNum);

        [DllImport("vtSPA.dll")]
        private static extern int SPA_Unlock(ushort nSerialNumberPart1, ushort nSerialNumberPart2, ushort nSerialNumberPart3, ushort nSerialNumberPart4);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_MaxMinMeanRMS(double* DataInEU, uint DataCount, double* Max, double* Min, double* Mean, double* RMS);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_FrequencyCounter(double* DataInEU, uint DataCount, double SamplingFrequency, double Max, double Min, double TriggerLevelPercent, double TriggerHysteresisPercent, double FrequencyDivider, double* FrequencyCount, double* TotalCount, double* RPM, double* DutyCycle, double* CycleRMS, double* CycleMean);
        [DllImport("vtSPA.dll")]
        private unsafe static extern double SPA_Windowing(double* DataInEU, int WindowType, uint DataCount, bool FilterFlag);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_FFT(double* xr, double* xi, int FFTSize, int InverseFlag);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_Nto2NFFT(double* xr, double* xi, int FFTSize, int InverseFlag);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_SpectrumAnalysisSignalChannel(double* xr, double* xi, double* xp, double* DataInEU, int FFTSize, uint DataCount, double Mean, int WindowType, double WindowOverlapPercent, int AnalhysisMode);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_SpectrumAnalysisDualChannel(double* xr1, double* xi1, double* xr2, double* xi2, double* xp1, double* xp2, double* DataInEU1, double* DataInEU2, int FFTSize, uint DataCount, double Mean1, double Mean2, int WindowType, double WindowOverlapPercent, int AnalysisMode);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_PeakFrequencyDetection(double* xr, double* xi, double* xp, int FFTSize, double SamplingFrequency, double* PeakFrequency, double* PeakFrequencyRMS, double* PeakFrequencyPhase);
        [DllImport("vtSPA.dll")]
        private unsafe static extern int SPA_THD(double* xr, double* xi, double* xp, int FFTSize, double SamplingFrequency, double THDFreqLowerLimit, double THDFreqUpperLimit, double* PeakFrequency, double* THD, double* THDN, double* SINAD, double* SNR);

        /// <summary>
        /// Set by Vt.Init; every wrapper reads it on each call, so changing it takes effect
        /// immediately.
        /// </summary>
        public static bool IsDebug { get; set; }

        /// <summary>
        /// Returns the native status unchanged; Vt.Start does not check it.
        /// </summary>
        public static int SetDAQType(ushort Type) {
            if (IsDebug) {
                return 0;
            }
            return DAQLV_SetDAQType(Type);
        }
        /// <summary>
        /// param is a copy, but its pointer fields still address the buffers owned by the struct
        /// stored in Vt, so those must already be allocated and initialized.
        /// </summary>
        public unsafe static int SetSamplingParameters(SamplingParameters param) {
            if (IsDebug) {
                return 0;
            }
            return DAQLV_SetSamplingParameters(param.SamplingFrequency, param.SamplingChannels, param.SamplingBitResolution, param.RecordLength, param.DeviceNo, param.pChannelNo, param.pHighLimit, param.pLowLimit, param.pTerminalConfiguration, param.pCouplingType, param.pReservedDouble, param.pReservedDWORD);
        }
        public unsafe static int SetTriggerParameters(TriggerParameters param) {
            if (IsDebug) {
                return 0;
            }
            return DAQLV_SetTriggerParameters(param.TriggerMode, param.TriggerSource, param.TriggerEdge, param.TriggerLevelPercent, param.TriggerDelayPercent, param.ExtChannelNo, param.RecordMode, param.HardwareTrigger, param.pReservedDouble, param.pReservedDWORD);
        }
        /// <summary>
        /// The native library receives raw pointers to the DAQData buffers; the polling loop in Vt
        /// later reads pCalibratedData and pRecordDataCount through the same addresses.
        /// </summary>
        public unsafe static int SetDAQData(DAQData data) {
            if (IsDebug) {
                return 0;
            }
            return DAQLV_SetDAQData(data.ppRecordData, data.pRecordDataCount, data.RecordBufferCount, data.RecordedTriggerLevelBefore, data.RecordedTriggerLevelAfter, data.RecordedTriggerLevel, data.RecordedTimeStampInSeconds, data.RecordedTimeStampInMilliSeconds, data.Status, data.pReservedDouble, data.pReservedDWORD, data.dwCallBack, data.fdwOpen, data.pCalibratedData, data.CalibrationMode);
        }
        /// <summary>
        /// Vt calls this with 2 and then 4, and checks only whether the first call returns -1.
        /// </summary>
        internal static int SetParameters(uint fdwOpen) {
            if (IsDebug) {
                return 0;
            }
            return DAQLV_SetParameters(fdwOpen);
        }
        /// <summary>
        /// Codes -1 to -6 each throw with their own message; 0, positive values and any other
        /// negative code pass silently.
        /// </summary>
        internal static void Start() {
            if (IsDebug) {
                return;
            }
            switch (DAQLV_Start()) {
                case -6:
                    App.ThrowException("Range not supported!");
                    break;
                case -5:
                    App.ThrowException("Trigger Delay Percentage not supported!");
                    break;
                case -4:
                    App.ThrowException("DAQ card not found!");
                    break;
                case -3:
                    App.ThrowException("Buffer Size exceeded!");
                    break;
                case -2:
                    App.ThrowException("Sampling Frequency not supported!");
                    break;
                case -1:
                    App.ThrowException("Fail to start DAQ!");
                    break;
                default:
                    break;
            }
        }
        /// <summary>
        /// The result is returned, but Vt.Stop discards it.
        /// </summary>
        public static int Stop() {
            if (IsDebug) {
                return 0;
            }
            return DAQLV_Stop();
        }
        /// <summary>
        /// Vt.Init calls this asynchronously with 0, 0, 0, 8 and sets Initialized afterwards
        /// without checking the result.
        /// </summary>
        public static int Spa_Unlock(
            ushort nSerialNumberPart1, 
            ushort nSerialNumberPart2, 
            ushort nSerialNumberPart3, 
            ushort nSerialNumberPart4) {
            if (IsDebug) {
                return 0;
            }
            return SPA_Unlock(nSerialNumberPart1, nSerialNumberPart2, nSerialNumberPart3, nSerialNumberPart4);
        }
        /// <summary>
        /// Hands a record buffer back after Vt has copied its data; RecordBufferNum is 0 or 1, as
        /// chosen by the polling loop.
        /// </summary>
        public static int Acknowledge(int RecordBufferNum) {
            if (IsDebug) {
                return 0;
            }
            return DAQLV_Acknowledge(RecordBufferNum);
        }
        /// <summary>
        /// adValues must be non-empty, since Average throws on an empty sequence; Vt.GetFft(ch,
        /// fftSize) screens out empty lists before calling. Each output is a pinned array of
        /// FFTSize doubles that is released by using at the end. The native routine receives X, Y
        /// and phase as xr, xi and xp, along with the mean and the sample count. Its return value
        /// is ignored, and in debug mode the outputs are returned as PinnedArray created them.
        /// </summary>
        public unsafe static (List<double> fftXList, List<double> fftYList, List<double> fftPhaseAlignList) SpectrumAnalysisSignalChannel(List<double> adValues, int FFTSize, int WindowType, double WindowOverlapPercent, int AnalhysisMode) {
            var Mean = adValues.Average();
            // Pinning keeps the array from moving while native code reads and writes through its
            // address.
            using var adValuesMem = new PinnedArray<double>(adValues);
            using var fftYMem = new PinnedArray<double>(FFTSize);
            using var fftXMem = new PinnedArray<double>(FFTSize);
            using var fftPhaseAlignMem = new PinnedArray<double>(FFTSize);
            if (IsDebug.Not()) {
                SPA_SpectrumAnalysisSignalChannel((double*)fftXMem.ArrayPtr, (double*)fftYMem.ArrayPtr, (double*)fftPhaseAlignMem.ArrayPtr, (double*)adValuesMem.ArrayPtr, FFTSize, (uint)adValues.Count, Mean, WindowType, WindowOverlapPercent, AnalhysisMode);
            }
            return (fftXMem.ToList(), fftYMem.ToList(), fftPhaseAlignMem.ToList());
        }
    }
}
