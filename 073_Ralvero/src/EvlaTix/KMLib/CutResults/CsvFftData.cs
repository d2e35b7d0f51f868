using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLib.CutResults
{
    /// <summary>
    /// The FFT csv data of a cut (CutResultFileReader.ReadCsvFftData): of each file read, its frequencies (Hz, its first
    /// row) and its spectra (the other rows, one amplitude a frequency).
    /// </summary>
    public class CsvFftData
    {
        public List<(List<float> Freqs, List<List<float>> Spectra)> Csvs { get; }

        /// <summary>csvs: the rows of each file</summary>
        public CsvFftData(List<List<List<float>>> csvs)
        {
            Csvs = csvs.Select(x => (x[0], x.Skip(1).ToList())).ToList();
        }
    }
}

namespace EvlaTix.KMLib.Work
{
    public partial interface ICutResult
    {
        /// <summary>The cut's recording holds FFT csv data</summary>
        bool FftCsvEnabled { get; }
    }

    public partial class CutResult
    {
        Lazy<bool> fftCsvEnabled = new Lazy<bool>(() => false);

        public bool FftCsvEnabled => fftCsvEnabled.Value;

        /// <summary>How the reader finds out (on first use) whether the recording holds FFT csv data</summary>
        internal void SetFftCsvEnabled(Func<bool> exists) => fftCsvEnabled = new Lazy<bool>(exists);
    }
}
