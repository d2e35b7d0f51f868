using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.KMLib.Work
{
    // The spindle's acceleration sensor data of a path (the cut result's FFT Excel output)
    public partial class PathResult
    {
        /// <summary>Of each acceleration kind (AccX, AccY, AccZ, AE), whether the path recorded it</summary>
        public List<bool> AccDataExists => CutResultTrendTypeMixIn.GetAll().Where(x => x.IsAcc()).Select(x => TrendFileExists[x]).ToList();
        /// <summary>Of each acceleration spectrum kind (AccXFft, AccYFft, AccZFft), whether the path recorded it</summary>
        public List<bool> AccFftDataExists => CutResultTrendTypeMixIn.GetAll().Where(x => x.IsAccFft()).Select(x => TrendFileExists[x]).ToList();
        /// <summary>When the list trends begin (unset: with the cut)</summary>
        public DateTime TrendBeginDate { get; set; }

        /// <summary>The seconds from the trends' begin of each of dataCount rows spread evenly over the cut (a spectrum's row stands for its part of the cut)</summary>
        public List<double> GetSecondsFromDataCount(int dataCount)
        {
            var total = (EndDate - BeginDate).TotalSeconds;
            return Enumerable.Range(0, dataCount).Select(i => total * i / dataCount).ToList();
        }
    }
}
