/*
 * Times named calls and keeps running totals per key. Exec registers an in-flight entry and runs
 * the delegate. It then removes the entry, adds the elapsed wall-clock and thread processor time
 * to that key's result and counts exceptions, which are rethrown. ActionInfos and Results each
 * have their own lock, so calls from several threads are serialised per collection.
 */
using System;
using System.Linq;
using System.Collections.Generic;

namespace Ralvero.Common.Data
{
    public class PerformanceProfiler
    {
        public void Exec(Action act) => Exec(act.GetName(), act);
        public void Exec(string key, Action act)
            => Exec(key, () => { act(); return true; });

        public TResult Exec<TResult>(Func<TResult> func) => Exec(func.GetName(), func);
        public TResult Exec<TResult>(string key, Func<TResult> func)
        {
            var actionInfo = new PerformanceProfilerActionInfo(key);
            lock (this.ActionInfos)
            {
                this.ActionInfos.Add(actionInfo);
            }
            var exceptionOccurred = false;
            try
            {
                return func();
            }
            catch
            {
                exceptionOccurred = true;
                throw;
            }
            finally
            {
                lock (this.ActionInfos)
                {
                    this.ActionInfos.Remove(actionInfo);
                }
                // The readings are taken in finally, so calls that throw are timed as well.
                var useTime = actionInfo.Stopwatch.Elapsed;
                var usePT = actionInfo.ThreadProcessorStopwatch.Elapsed;
                lock (this.Results)
                {
                    var result = this.Results.GetOrAdd(key, _ => new PerformanceProfilerResult(key));
                    result.UseCount++;
                    if (exceptionOccurred) result.ExceptionCount++;
                    result.UseTime += useTime;
                    result.ProcessorTime += usePT;
                }
            }
        }

        private Dictionary<string, PerformanceProfilerResult> Results { get; } = [];
        private HashSet<PerformanceProfilerActionInfo> ActionInfos { get; } = [];

        public List<PerformanceProfilerResult> GetResults()
        {
            lock (this.Results)
            {
                return this.Results.Values.ToList();
            }
        }

        /// <summary>
        /// Lists only calls still running; finished calls are removed in Exec's finally block.
        /// </summary>
        public List<string> GetActionInfosDump()
        {
            lock (this.ActionInfos)
            {
                return this.ActionInfos.ToList(x => x.GetDump());
            }
        }

        /// <summary>
        /// Clears the totals only; calls still running add to fresh results when they finish.
        /// </summary>
        public void Clear()
        {
            lock (this.Results)
            {
                this.Results.Clear();
            }
        }
    }
}
