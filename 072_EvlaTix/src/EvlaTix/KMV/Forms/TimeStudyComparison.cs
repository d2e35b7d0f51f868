/*
 * Compares time-study entries measured on one path of a cut result against planned entries from a
 * file, matched by tool number; the plan stays empty until LoadPlan replaces it.
 */
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;

namespace EvlaTix.KMV.Forms
{
    // TSV比較一覧
    public class TimeStudyComparison
    {
        public TimeStudyComparison(ICutResult res, int pathNo)
        {
            Measured = new TimeStudyDictionary(res, pathNo).SortedList();
            Plan = new TimeStudyDictionary();
        }

        public KeyValueList<int, TimeStudy> Measured { get; private set; }

        private TimeStudyDictionary Plan { get; set; }

        public void LoadPlan(string planFilePath)
        {
            Plan = new TimeStudyDictionary(planFilePath);
        }

        /// <summary>
        /// A tool missing from the plan yields a new TimeStudy instead of failing.
        /// </summary>
        public TimeStudy PlanOf(int toolNo)
        {
            if(Plan.ContainsKey(toolNo).Not())
                return new TimeStudy();

            return Plan[toolNo];
        }

        public double SumMeasured()
        {
            return Measured.Sum( x => x.Value.SumTime );
        }

        public double SumPlan()
        {
            // Iterates measured tool numbers, so planned tools never measured are excluded.
            return Measured.Sum( x => PlanOf(x.Key).SumTime );
        }
    }
}
