/*
 * Records one profiled action: its key, the thread that created it, and two stopwatches started at
 * construction, one for elapsed wall-clock time and one for the thread's processor time.
 */
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Threading;

namespace Ralvero.Common.Data;

internal class PerformanceProfilerActionInfo {
  public string Key { get; }
  public Thread Thread { get; }
  public Stopwatch Stopwatch { get; }
  public ThreadProcessorStopwatch ThreadProcessorStopwatch { get; }

  internal PerformanceProfilerActionInfo(string key) {
    Key = key;
    Thread = Current.Thread;
    var threadInfo = ThreadInfoManager.GetCurrentInfo();
    // Both clocks start here, so every dump reports time measured since construction.
    Stopwatch = Stopwatch.StartNew();
    ThreadProcessorStopwatch = ThreadProcessorStopwatch.StartNew(threadInfo);
  }

  public KeyValueList<string, string> GetDumpKeyValueList() {
    var res = new KeyValueList<string, string> {
      { "Key", Key },
      { "ThreadId", $"{Thread.ManagedThreadId}" },
      { "ThreadName", Thread.Name },
      { "Time", Stopwatch.Elapsed.ToHHMMSSFFF() },
      { "Cpu", ThreadProcessorStopwatch.Elapsed.ToHHMMSSFFF() }
    };
    return res;
  }

  /// <summary>
  /// Joins the pairs with spaces, for example "Key=Load ThreadId=5 ThreadName=Main Time=… Cpu=…".
  /// </summary>
  public string GetDump() => GetDumpKeyValueList().Select(x => $"{x.Key}={x.Value}").JoinStr(" ");
}
