/*
 * Runs an impact test on two logger channels. OpenAndStart connects the VtLogger sequence and
 * sends each incoming block to AdValueRefresh, which scales accelerometer and hammer samples into
 * rolling queues and watches the hammer channel for a strike. After a strike, samples are
 * collected until two seconds' worth exist, and then HittingDataComp stops further intake.
 * CalcHittingData turns that capture into spectra, averages them with the spectra still kept from
 * earlier calculations, and yields the amplitude, phase and coherence as a MeasResult.
 * SaveAndNextMeas, ResetCurrentMeas and NavigateFunc step through up to five measurements, and
 * AllReset and Term clear the whole session.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;
using EvlaTix.VibrationStabilityLimitLine.MeasFuncs;
using EvlaTix.VtLogger;
using System.Numerics;

namespace EvlaTix.VibrationStabilityLimitLine.Seq
{
    class DataLoggingSeq
    {
        /// <summary>
        /// Equals MaxRealTimeSec times SamplingFreq: 4 s × 16000 Hz = 64000 samples per channel.
        /// </summary>
        const int MaxAdCount = 64000;

        internal const double MaxRealTimeSec = 4;

        internal const int SamplingFreq = 16000;

        /// <summary>
        /// With SamplingFreq this gives a bin spacing of 16000 / 32768 = 0.48828125 Hz.
        /// </summary>
        internal const int FftSize = 32768;

        const int MaxChCount = 2;

        internal const int MaxMeasCount = 5;

        internal const int AccChNo = 1;

        internal const int HammerChNo = 2;

        internal int CurrentMeasNum { get; set; }

        /// <summary>
        /// Hammer amplitude, after scaling, that counts as a strike in HittingCheck and
        /// DoubleHitCheck.
        /// </summary>
        double HittingPower => 5;

        /// <summary>
        /// Seconds of data gathered after a strike: 16000 × 2 = 32000 samples.
        /// </summary>
        double HittingAnalysisTime => 2;

        /// <summary>
        /// Minimum spacing between counted strikes in DoubleHitCheck: 0.1 s × 16000 = 1600 samples.
        /// </summary>
        double HittingDistance => 0.1;

        /// <summary>
        /// Set once a strike is found and cleared only by ReMeas, so later blocks append to
        /// HittingValues instead of searching again.
        /// </summary>
        internal bool HittingFrag { get; private set; }

        int HittingAfterCount { get; set; }

        internal bool HittingDataComp { get; set; }

        internal bool HittingDataCalculated { get; set; }

        internal static Ralvero.Common.Data.Range<double> CoherenceRange => new Ralvero.Common.Data.Range<double>(1000, 1500);

        internal static Ralvero.Common.Data.Range<double> FreqRange => new Ralvero.Common.Data.Range<double>(10, 2000);

        VtRemote.VtLoggerSeq VtLoggerSeq { get; } = new VtRemote.VtLoggerSeq();

        /// <summary>
        /// Rolling per-channel buffers keyed by channel number 1 and 2, shared between the logger
        /// callback and GetAdValue, so every access is made under lock(this).
        /// </summary>
        internal Dictionary<int, Queue<double>> AdValues { get; } = new Dictionary<int, Queue<double>>();

        Dictionary<int, List<double>> HittingValues { get; set; } = new Dictionary<int, List<double>>();

        public SensorConfig SensorConfig { get; set; } = new SensorConfig();

        /// <summary>
        /// Each of the three lists gets one spectrum per CalcHittingDataInner call, and the results
        /// average over all entries, so removing an entry drops that hit from the average.
        /// </summary>
        List<List<Complex>> CrossSpectrumList { get; set; } = new List<List<Complex>>();

        List<List<Complex>> PowerSpectrumList { get; set; } = new List<List<Complex>>();

        List<List<Complex>> DisplacementSpectrumList { get; set; } = new List<List<Complex>>();

        internal MeasResult CurrentMeasResult { get; set; } = new MeasResult();

        internal List<MeasResult> MeasResultList { get; set; } = new List<MeasResult>();

        public DataLoggingSeq()
        {
            // Creates entries for channels 1..MaxChCount, which makes AccChNo and HammerChNo valid
            // keys before the first callback.
            AdValues.Initialize(Enumerable.Range(1, MaxChCount), _ => new Queue<double>());

            HittingValues.Initialize(Enumerable.Range(1, MaxChCount), _ => new List<double>());
        }

        private void ResetSpectrumList()
        {
            CrossSpectrumList = new List<List<Complex>>();
            PowerSpectrumList = new List<List<Complex>>();
            DisplacementSpectrumList = new List<List<Complex>>();
        }

        public void OpenAndStart()
        {
            Skin.Log(this.Method(), "", () =>
            {
                lock (this)
                {
                    AdValues.ForEach((_, value) => value.Clear());
                }
                CurrentMeasNum = 1;
                ResetSpectrumList();
                VtLoggerSeq.Connect();
                // The callback is attached before OpenAndStartVt, so blocks arriving right after
                // the start are already processed.
                VtLoggerSeq.AdValueRefreshAct = AdValueRefresh;
                if (!VtLoggerSeq.OpenAndStartVt())
                {
                    ViewerPluginBase.Program.ThrowException(ResStr(1));
                }
            });
        }

        public List<double> GetAdValue(int chNo)
        {
            lock (this)
            {
                // Returns a copy taken under the lock, so the caller never enumerates the queue
                // while AdValueRefresh is changing it.
                return AdValues[chNo].ToList();
            }
        }

        void AdValueRefresh(VtAdValue value)
        {
            // Once the capture is complete, incoming blocks are ignored, so AdValues and
            // HittingValues stay fixed for CalcHittingData.
            if (HittingDataComp)
            {
                return; 
            }
            List<double> acc, hammer;
            lock (this)
            {
                // Raw values are multiplied by 1000 and the channel sensitivity, then negated; the
                // hammer channel uses the same scaling.
                acc = value.AdValues[AccChNo].Select(x => x * 1000 * SensorConfig.AccSensitivity * -1).ToList();
                hammer = value.AdValues[HammerChNo].Select(x => x * 1000 * SensorConfig.HammerSensitivity * -1).ToList();
                AdValues[AccChNo].EnqueueRange(acc);
                AdValues[AccChNo].RemoveUnderCount(MaxAdCount);
                AdValues[HammerChNo].EnqueueRange(hammer);
                AdValues[HammerChNo].RemoveUnderCount(MaxAdCount);

            }

            // This check comes before the search below so the block that set HittingFrag in
            // HittingCheck is not appended a second time.
            if (HittingFrag)
            {
                HittingAfterCount += acc.Count;
                HittingValues[AccChNo].AddRange(acc);
                HittingValues[HammerChNo].AddRange(hammer);
                // Example: if the strike block holds 4000 samples and later blocks add 4000 each,
                // the count reaches 32000 after seven more blocks.
                if (HittingAfterCount >= SamplingFreq * HittingAnalysisTime)
                {
                    HittingDataComp = true;
                }
            }
            if (!HittingFrag)
            {
                HittingCheck(acc, hammer);
            }
        }

        internal void ResetCurrentMeas()
        {
            // Only a calculated hit has pushed spectra into the lists, so the last entries are
            // removed only in that case, keeping the running averages to the kept hits.
            if (HittingDataCalculated)
            {
                CrossSpectrumList.RemoveAt(CrossSpectrumList.LastIndex());
                PowerSpectrumList.RemoveAt( PowerSpectrumList.LastIndex());
                DisplacementSpectrumList.RemoveAt( DisplacementSpectrumList.LastIndex());
            }
            ReMeas();
        }

        private void ReMeas()
        {
            HittingFrag = false;
            // Range(1, HammerChNo) covers channels 1 and 2, which are the same keys the
            // constructor created.
            HittingValues.Initialize(Enumerable.Range(1, HammerChNo), _ => new List<double>());
            AdValues.Initialize(Enumerable.Range(1, HammerChNo), _ => new Queue<double>());
            HittingAfterCount = 0;
            HittingDataComp = false;
            HittingDataCalculated = false;
            CurrentMeasResult = new MeasResult();
        }

        void HittingCheck(List<double> accList, List<double> hammerList) 
        {
            int i = -1;
            // Finds the first sample whose magnitude rises above the previous one and exceeds
            // HittingPower; a block with fewer than two samples never triggers.
            for (int n = 1; n < hammerList.Count; n++)
            {
                var a = Math.Abs(hammerList[n - 1]);
                var b = Math.Abs(hammerList[n]);
                if (a < b && b > HittingPower)
                {
                    i = n;
                    break;
                }
            }
            if (i < 0)
            {
                return;
            }
          
            // The whole triggering block is kept, including the samples before index i, and it
            // counts toward HittingAfterCount.
            HittingValues[AccChNo] = accList.ToList();
            HittingValues[HammerChNo] = hammerList.ToList();
            HittingFrag = true;
            HittingAfterCount = HittingValues[AccChNo].Count;
        }

        public void Term()
        {
            VtLoggerSeq?.Disconnect();
            AllReset();
        }

        List<Complex> FftResToComplex(VtFftResult res)
        {
            // Pairs Real[i] with Imaginary[i], so the result has as many entries as Real.
            return res.Real.Select((t, i) => new Complex(t, res.Imaginary[i])).ToList();
        }

        private double FreqResolution => CalcFreqResolution(FftSize, SamplingFreq);

        private double CalcFreqResolution(int fftSize, int samplingFreq) 
        {
            // Converting both values to double avoids integer division: 1 / (32768 / 16000) =
            // 0.48828125 Hz.
            return  1 / (fftSize.ToDbl() / samplingFreq.ToDbl());

        }

        internal (List<Complex>, List<double>, List<double>, List<double>) CalcHittingDataInner(List<double> accValue, List<double> hammerValue, int fftSize, int samplingFreq)
        {
            var accFftRes = VtLoggerSeq.GetFftWithAnalysisMode(accValue, fftSize, 0, 0);
            var fftAccel = FftResToComplex(accFftRes);
            var hammerFftRes = VtLoggerSeq.GetFftWithAnalysisMode(hammerValue, fftSize, 0, 0);
            var fftHammer = FftResToComplex(hammerFftRes);
            // Bin n sits at n × FreqResolution Hz; for example, bin 2048 is at 1000 Hz.
            var freq = Enumerable.Range(0, fftAccel.Count).Select(x => x * FreqResolution).ToList();

            // 2階積分
            var fftDis = CalculateAccToDis(fftAccel, freq);

            //クロススペクトル
            var fftCrossSpectrum = fftDis.Zip(fftHammer, (dis, hammer) => dis * Complex.Conjugate(hammer)).ToList();
            // Each call appends to the shared spectrum lists, so calling it again without
            // ResetCurrentMeas counts the same hit twice in the averages.
            CrossSpectrumList.Add(fftCrossSpectrum);

            // パワースペクトル（入力の自己相関）
            var fftPowerSpectrum = fftHammer.Select(hammer => hammer * Complex.Conjugate(hammer)).ToList();
            PowerSpectrumList.Add(fftPowerSpectrum);

            // 変位の自己パワースペクトル
            var fftDisPowerSpectrum = fftDis.Select(dis => dis * Complex.Conjugate(dis)).ToList();
            DisplacementSpectrumList.Add(fftDisPowerSpectrum);

            var cMean = CalculateMeanSpectrum(CrossSpectrumList);
            var pMean = CalculateMeanSpectrum(PowerSpectrumList);
            var pMeanDis = CalculateMeanSpectrum(DisplacementSpectrumList);
            // The frequency response is the mean displacement-hammer cross spectrum divided by the
            // mean hammer power spectrum.
            var fftFrf = cMean.Zip(pMean, (c, p) => c / p).ToList();

            List<Complex> CalculateAccToDis(List<Complex> fftAccel, List<double> freq) 
            {
                var addFreq = freq.Select(x => 2 * Math.PI * x).ToList();
                var tempFftDis = new List<Complex>();
                for (int n = 0; n < fftAccel.Count;n++)
                {
                    // (jω)² equals −ω², so dividing acceleration by it performs the double
                    // integration to displacement at each bin.
                    var tempC = Complex.Pow(new Complex(0, addFreq[n]), 2);
                    tempFftDis.Add(fftAccel[n] / tempC);
                }
                return tempFftDis;
            }

            var fftCoherence = CalcCoherence(cMean, pMean, pMeanDis);
            var (amp, phase) = CalculateAmpAndPhase(fftFrf);
            return (fftCoherence, amp, phase, freq);
        }

        public void CalcHittingData()
        {
            // Uses the captured HittingValues, so it should run only after HittingDataComp is set.
            var (fftCoherence, amp, phase, freq) = CalcHittingDataInner(HittingValues[AccChNo], HittingValues[HammerChNo], FftSize, SamplingFreq);
            // Coherence平均値を求める
            var averageC = CalcAveCoherence(freq, fftCoherence);

            // 結果を保存
            var result = new MeasResult
            {
                Frequency = freq,
                Amp = amp,
                Phase = phase,
                AverageCoherence = averageC,
                Coherence = fftCoherence.Select(x => x.Magnitude).ToList(),
                SamplingFreq = SamplingFreq,
                AdValues = AdValues.ToDictionary(x => x.Key, x => x.Value.ToList()),
                HittingValues = HittingValues.ToDictionary(x => x.Key, x => x.Value.ToList()),
            };
            // The full-length result is reduced against FreqRange (10–2000 Hz) before it is
            // stored.
            result.ResizeMeasResult(FreqRange);
            CurrentMeasResult = result;
            // This flag tells ResetCurrentMeas that spectra from this hit must be removed again.
            HittingDataCalculated = true;
        }

        private static double CalcAveCoherence(List<double> freqList, List<Complex> coherence)
        {
            List<double> targetValues = new List<double>();

            for (int i = 0; i < freqList.Count; i++)
            {
                // Both bounds are inclusive; at 0.48828125 Hz spacing, bins 2048 to 3072 fall in
                // 1000–1500 Hz, so 1025 values are averaged.
                if (freqList[i] >= CoherenceRange.Min && freqList[i] <= CoherenceRange.Max)
                {
                    targetValues.Add(coherence[i].Magnitude);
                }
            }
            return targetValues.AverageOrDefault();
        }


        private static List<Complex> CalcCoherence(List<Complex> cSpecMean, List<Complex> pSpecPowerMean, List<Complex> pSpecDisMean)
        {
            var result = new List<Complex>();
            for (int i = 0; i < cSpecMean.Count; i++)
            {
                var cMeanMag = cSpecMean[i];
                var pPower = pSpecPowerMean[i];
                var pDisPower = pSpecDisMean[i];
                // Coherence at each bin is |mean cross|² divided by the product of the mean hammer
                // and mean displacement powers; all three lists must have equal length.
                var cPowerMag = Complex.Pow(Complex.Abs(cMeanMag), 2) / (pPower * pDisPower);
                result.Add(cPowerMag);
            }
            return result;
        }

        public (List<double> amp, List<double> phase) CalculateAmpAndPhase(List<Complex> frf)
        {
            // 振幅を計算
            var amp = frf.Select
                 (f => Math.Sqrt(f.Real * f.Real + f.Imaginary * f.Imaginary)).ToList();

            // 位相を計算（ラジアンから度数に変換）
            var phase = frf.Select
                (f => Math.Atan2(f.Imaginary, f.Real) * (180 / Math.PI)).ToList();
            return (amp, phase);
        }

        private List<Complex> CalculateMeanSpectrum(List<List<Complex>> spectrumList)
        {
            int numSpectra = spectrumList.Count;
            // Index 0 is read without a check, so the list must hold at least one spectrum; the
            // callers add one before calling.
            int numPoints = spectrumList[0].Count;
            // 平均スペクトルを保存するリストを初期化
            List<Complex> averageSpectrum = new List<Complex>(new Complex[numPoints]);

            // 各ポイントについて複素数の平均を計算
            for (int j = 0; j < numPoints; j++)
            {
                Complex sum = Complex.Zero;
                for (int i = 0; i < numSpectra; i++)
                {
                    
                    sum += spectrumList[i][j];
                }
                averageSpectrum[j] = sum / numSpectra;
            }
            return averageSpectrum;
        }

        public bool DoubleHitCheck()
        {
            // すでにヒットが確認されている場合は2回以上の衝突と見なさない
            int num = 0;
            int initSamplingNum = -1;
            var targetSec = (int)(HittingDistance * SamplingFreq);

            // Counts strict upward crossings of HittingPower; a crossing is counted only if it
            // lies more than 1600 samples after the last counted one. Example: crossings at 100,
            // 900 and 2000 count 100 and 2000 (900 is only 800 samples later), so the result is
            // true.
            for (int i = 1; i < HittingValues[HammerChNo].Count; i++)
            {
                var values = HittingValues[HammerChNo];
                var a = Math.Abs(values[i - 1]);
                var b = Math.Abs(values[i]);

                if (a < HittingPower && b > HittingPower)
                {
                    if (initSamplingNum == -1 || i - initSamplingNum > targetSec)
                    {
                        num++;
                        initSamplingNum = i;
                    }
                }
            }
            return num > 1;
        }
        public bool SaveAndNextMeas()
        {
            // Starting from 1, the fifth save raises the count to 6, which exceeds MaxMeasCount
            // and ends the series.
            CurrentMeasNum++;
            MeasResultList.Add(CurrentMeasResult);
            var isEnd = CurrentMeasNum > MaxMeasCount;
            
            // On the last save ReMeas is skipped, so HittingDataComp stays true and new blocks are
            // still ignored.
            if (!isEnd)
            {
                ReMeas();
            }
            return isEnd;
        }

        internal void NavigateFunc(bool isBack) 
        {
            // Only stepping back changes state: it drops the last saved result and the counter,
            // but the spectra of that hit stay in the averaging lists.
            if (!isBack)
            {
                return;
            }
            MeasResultList.RemoveAt(MeasResultList.LastIndex());
            CurrentMeasNum--;
        }

        public void AllReset()
        {
            // ReMeas resets the per-hit state; the lines below also clear the averaged spectra and
            // saved results so that a new series starts from measurement 1.
            ReMeas();
            CrossSpectrumList.Clear();
            PowerSpectrumList.Clear();
            DisplacementSpectrumList.Clear();
            // Term calls this after disconnecting, so a later OpenAndStart begins from an empty
            // session.
            MeasResultList.Clear();
            CurrentMeasNum = 1;
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("DataLoggingSeq", no);
        }

    }
}
