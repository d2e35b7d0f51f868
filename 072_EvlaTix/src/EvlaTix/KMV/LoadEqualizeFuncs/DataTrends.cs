/*
 * Holds parallel per-sample series (axis positions, feed, AxisRev, G and M code sets, modal feed,
 * and load series keyed by trend info), all read by the same sample index. CopyFrom deep-copies
 * each series from another instance. TrendsValidate trims the end samples. CalcFeedRateIsRev
 * derives a feed-per-revolution series from FeedRate and AxisRev. ValueEquals and
 * AllRangeValueEquals compare whole samples across the series.
 */
namespace EvlaTix.KMV.LoadEqualizeFuncs
{
    using Ralvero.Common.Data;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.ToolRelated;
    using EvlaTix.KMLib.Work;
    using System;
    using System.Collections.Generic;
    using System.Linq;

    public class DataTrends
    {
        public List<float> AxisRev
        {
            get; set;
        }

        /// <summary>
        /// Returns 0 when ModalF is null or empty; otherwise returns the value that MostDetectValue
        /// picks from ModalF.
        /// </summary>
        public float BaseF
        {
            get
            {
                if (ModalF == null || ModalF.Count <= 0)
                {
                    return 0;
                }
                return ModalF.MostDetectValue();
            }
        }

        public int Count
        {
            get
            {
                // Loads must hold at least one entry, and only its first series counts. AxisRev,
                // FeedRateIsRev and RawLoads don't limit the result, so indexing those by Count
                // can still fail if they are shorter.
                return new List<int>() { Xs.Count, Ys.Count, Zs.Count, FeedRate.Count, GCodes.Count, MCodes.Count, ModalF.Count, Loads.FirstOrDefault().Value.Count }.Min();
            }
        }

        public List<float> FeedRate
        {
            get; set;
        }

        public List<float> FeedRateIsRev
        {
            get; set;
        }

        public List<List<float>> GCodes
        {
            get; set;
        }

        public Dictionary<CutResultTrendInfo, List<float>> Loads
        {
            get; set;
        }

        public List<List<float>> MCodes
        {
            get; set;
        }

        public List<float> ModalF
        {
            get; set;
        }

        public Dictionary<CutResultTrendInfo, List<float>> RawLoads
        {
            get; set;
        }

        public List<float> Xs
        {
            get; set;
        }

        public List<float> Ys
        {
            get; set;
        }

        public List<float> Zs
        {
            get; set;
        }

        public DataTrends()
        {
            Loads = new Dictionary<CutResultTrendInfo, List<float>>();
            RawLoads = new Dictionary<CutResultTrendInfo, List<float>>();
            Xs = new List<float>();
            Ys = new List<float>();
            Zs = new List<float>();
            FeedRate = new List<float>();
            AxisRev = new List<float>();
            FeedRateIsRev = new List<float>();
            GCodes = new List<List<float>>();
            MCodes = new List<List<float>>();
            ModalF = new List<float>();
        }

        /// <summary>
        /// Allocates a new list for every series and inner code list, so later edits to either
        /// instance don't reach the other. The CutResultTrendInfo keys themselves are shared.
        /// </summary>
        public void CopyFrom(DataTrends t)
        {
            AxisRev = new List<float>(t.AxisRev);
            FeedRate = new List<float>(t.FeedRate);
            FeedRateIsRev = new List<float>(t.FeedRateIsRev);
            GCodes = t.GCodes.Select(x => new List<float>(x)).ToList();
            MCodes = t.MCodes.Select(x => new List<float>(x)).ToList();
            ModalF = new List<float>(t.ModalF);
            Xs = new List<float>(t.Xs);
            Ys = new List<float>(t.Ys);
            Zs = new List<float>(t.Zs);
            RawLoads = t.RawLoads.ToDictionary(x => x.Key, x => new List<float>(x.Value));
            Loads = t.Loads.ToDictionary(x => x.Key, x => new List<float>(x.Value));
        }

        public bool AllRangeValueEquals(int beginIndex, int endIndex)
        {
            // Compares every index from beginIndex + 1 through endIndex with beginIndex. For
            // example, begin 3 and end 5 checks 4 and 5 against 3. When begin equals end, the
            // range is empty and the result is true.
            foreach (int i in Enumerable.Range(beginIndex + 1, (endIndex - beginIndex).ToOver(0)))
            {
                if (ValueEquals(beginIndex, i).Not())
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Rebuilds FeedRateIsRev from scratch, with one entry per FeedRate sample. AxisRev must be
        /// at least as long as FeedRate.
        /// </summary>
        public void CalcFeedRateIsRev(Tool tool, MtType type)
        {
            FeedRateIsRev = new List<float>();
            int cutterCount = 1;
            if (tool != null)
            {
                cutterCount = tool.CutterCount;
            }

            // Only the EndMill type multiplies by the tool's cutter count, which falls back to 1
            // when no tool is given. Every other type uses 1.
            int multi = type.Equals(MtType.EndMill) ? cutterCount : 1;
            for (int i = 0; i < FeedRate.Count; i++)
            {
                float val = CutResult.CalcFeedPerRev(FeedRate[i], AxisRev[i], multi).ToFloat();
                // A result that fails IsValue is stored as 0. Other results are rounded to three
                // decimals, so 0.12345 becomes 0.123.
                FeedRateIsRev.Add(val.IsValue() ? (Math.Round(val, 3)).ToFloat() : 0.0f);
            }
        }

        /// <summary>
        /// Drops the first and last sample from each series that holds more than two; a series of 5
        /// keeps original indexes 1 to 3. Series of two or fewer are left whole, and RawLoads is
        /// not touched, so lengths can differ afterwards.
        /// </summary>
        public void TrendsValidate()
        {
            foreach (CutResultTrendInfo key in Loads.Keys)
            {
                if (Loads[key].Count > 2)
                {
                    // Removing the last element before the first leaves LastIndex pointing at the
                    // true end when it is evaluated.
                    Loads[key].RemoveAt(Loads[key].LastIndex());
                    Loads[key].RemoveAt(0);
                }
            }
            if (Xs.Count > 2)
            {
                Xs.RemoveAt(Xs.LastIndex());
                Xs.RemoveAt(0);
            }

            if (Ys.Count > 2)
            {
                Ys.RemoveAt(Ys.LastIndex());
                Ys.RemoveAt(0);
            }

            if (Zs.Count > 2)
            {
                Zs.RemoveAt(Zs.LastIndex());
                Zs.RemoveAt(0);
            }

            if (FeedRate.Count > 2)
            {
                FeedRate.RemoveAt(FeedRate.LastIndex());
                FeedRate.RemoveAt(0);
            }

            if (AxisRev.Count > 2)
            {
                AxisRev.RemoveAt(AxisRev.LastIndex());
                AxisRev.RemoveAt(0);
            }

            if (FeedRateIsRev.Count > 2)
            {
                FeedRateIsRev.RemoveAt(FeedRateIsRev.LastIndex());
                FeedRateIsRev.RemoveAt(0);
            }

            if (GCodes.Count > 2)
            {
                GCodes.RemoveAt(GCodes.LastIndex());
                GCodes.RemoveAt(0);
            }
            if (MCodes.Count > 2)
            {
                MCodes.RemoveAt(MCodes.LastIndex());
                MCodes.RemoveAt(0);
            }

            if (ModalF.Count > 2)
            {
                ModalF.RemoveAt(ModalF.LastIndex());
                ModalF.RemoveAt(0);
            }
        }

        /// <summary>
        /// Checks the series in a fixed order and returns false at the first mismatch. Floats are
        /// compared exactly with Equals.
        /// </summary>
        public bool ValueEquals(int data1Index, int data2Index)
        {
            // Only the first load series takes part in the comparison; other load entries and
            // RawLoads are not compared.
            List<float> fistLoadsVals = Loads.FirstOrDefault().Value;
            if (fistLoadsVals[data1Index].Equals(fistLoadsVals[data2Index]).Not())
            {
                return false;
            }

            if (Xs[data1Index].Equals(Xs[data2Index]).Not())
            {
                return false;
            }

            if (Ys[data1Index].Equals(Ys[data2Index]).Not())
            {
                return false;
            }

            if (Zs[data1Index].Equals(Zs[data2Index]).Not())
            {
                return false;
            }

            if (FeedRate[data1Index].Equals(FeedRate[data2Index]).Not())
            {
                return false;
            }

            if (AxisRev[data1Index].Equals(AxisRev[data2Index]).Not())
            {
                return false;
            }

            if (FeedRateIsRev[data1Index].Equals(FeedRateIsRev[data2Index]).Not())
            {
                return false;
            }

            // Code sets are compared by their comma-joined text, so two sets match only when they
            // hold the same values in the same order.
            if (GCodes[data1Index].JoinStr(",").Equals(GCodes[data2Index].JoinStr(",")).Not())
            {
                return false;
            }

            if (MCodes[data1Index].JoinStr(",").Equals(MCodes[data2Index].JoinStr(",")).Not())
            {
                return false;
            }

            if (ModalF[data1Index].Equals(ModalF[data2Index]).Not())
            {
                return false;
            }

            return true;
        }
    }
}
