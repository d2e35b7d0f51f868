/*
 * Holds the running use count, exception count and elapsed and processor time totals for one
 * profiled key, which only this assembly can set.
 */
using System;

namespace Ralvero.Common.Data
{
    public class PerformanceProfilerResult
    {
        public string Key { get; internal set; }

        public Int64 UseCount { get; internal set; }

        public Int64 ExceptionCount { get; internal set; }

        public TimeSpan UseTime { get; internal set; }

        public TimeSpan ProcessorTime { get; internal set; }

        internal PerformanceProfilerResult(string key)
        {
            this.Key = key;
        }

        /// <summary>
        /// Averages are recomputed on each read by dividing the current total by UseCount.
        /// </summary>
        public TimeSpan AvgUseTime { get { return UseTime.Divide(UseCount);  } }
        public TimeSpan AvgProcessorTime { get { return ProcessorTime.Divide(UseCount); } }
    }
}
