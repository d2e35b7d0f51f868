using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio;
using GalleVio.AzureDb;

namespace EvlaTix.KMLib.FactoryComparisonFuncs
{
    /// <summary>
    /// A group's operating-state times summed over its records of one period, and the rates computed from them.
    /// </summary>
    public class GraphData
    {
        public string Label { get; set; } = "";
        /// <summary>The machines whose records were summed</summary>
        public List<string> CalcMcIds { get; } = new List<string>();
        /// <summary>Seconds covered by the records (their AggregateFrom to AggregateTo)</summary>
        public double SpanTime { get; set; }
        public double RunningTime { get; set; }
        public double PowerOnTime { get; set; }
        public double PauseTime { get; set; }
        public double StopTime { get; set; }

        /// <summary>Sums the records of the group's machines</summary>
        public void CalcAverage(List<Aggregate> aggregates, List<MachineInfo> machines)
        {
            var mcIds = machines.Select(x => x.McId).ToList();
            var targets = aggregates.Where(x => mcIds.Contains(x.McId)).ToList();
            CalcMcIds.AddRange(targets.Select(x => x.McId).Distinct());
            SpanTime = targets.Sum(x => (x.AggregateTo - x.AggregateFrom).TotalSeconds);
            RunningTime = targets.Sum(x => x.RunningTime);
            PowerOnTime = targets.Sum(x => x.PowerOnTime);
            PauseTime = targets.Sum(x => x.PauseTime);
            StopTime = targets.Sum(x => x.StopTime);
        }

        /// <summary>
        /// The seconds of the operation state in the summed records: running, pause, stop and (not powerOnOnly) power off, as
        /// GraphDatas.GetOperationTypes lists them; NaN for another state. The records hold the same times for every machine
        /// type, so majorType picks no other time.
        /// </summary>
        public double GetValue(OperationType type, MachineMajorType majorType)
        {
            switch (type)
            {
                case OperationType.Operating: return RunningTime;
                case OperationType.Pause: return PauseTime;
                case OperationType.Stop: return StopTime;
                case OperationType.McPowerOff: return Math.Max(0, SpanTime - PowerOnTime);
                default: return double.NaN;
            }
        }

        /// <summary>Running time over the power-on time (powerOnOnly) or over the whole span; NaN without either</summary>
        public double GetRunningRate(bool powerOnOnly)
        {
            var total = powerOnOnly ? PowerOnTime : SpanTime;
            return total > 0 ? RunningTime / total : double.NaN;
        }
    }
}
