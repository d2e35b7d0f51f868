/*
 * Runs a slow value factory in the background from construction onward, so Value is usually ready
 * when read. Value waits for a task that is still running, optionally behind a progress display.
 * It restarts the task if the last run faulted or if RefreshInterval has passed.
 */
using System;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;

namespace Ralvero.Common.Data;

/// <summary>
/// 遅いプロパティの値を、できるだけ遅延させないようにするクラス。
/// アプリ起動時にタスクを開始し、値がいつでもとれるようにする。
/// </summary>
public class Pre<TValue> {
  public Pre() : this(() => default(TValue)!) { }

  public Pre(Func<TValue> func) {
    Func = func;
    RefreshAsync();
  }

  private TValue Value_ { get; set; } = default!;

  private Task Task { get; set; } = default!;

  private Func<TValue> Func { get; }

  public TimeSpan TimeoutSpan { get; set; }

  public TimeSpan RefreshInterval { get; set; }

  public bool ProgressEnabled { get; set; } = true;

  private DateTime RefreshDate { get; set; }

  [MethodImpl(MethodImplOptions.Synchronized)]
  public Task RefreshAsync() {
    // Only one task runs at a time; calls made while it runs get the same task back.
    if (Task == null || Task.IsCompleted) {
      Task = Skin.Async(() => Value_ = Func.Invoke());
      RefreshDate = DateTime.Now;
    }

    return Task;
  }

  public TValue Value {
    [MethodImpl(MethodImplOptions.Synchronized)]
    get {
      var isRefresh = Task.IsFaulted;
      if (RefreshInterval != default) {
        // Example: with a 5-minute interval and the last start 6 minutes ago, the read starts a
        // new task and then waits for it.
        if (RefreshDate != default && (DateTime.Now - RefreshDate).Abs() > RefreshInterval) {
          isRefresh = true;
        }
      }

      if (isRefresh) RefreshAsync();

      if (!Task.IsCompleted) {
        var sw = Stopwatch.StartNew();

        Skin.Option(ProgressEnabled, x => Skin.Progress(ResStr(1), x), () => {
          while (!Task.IsCompleted) {
            1.MSec().Sleep();
            // A zero TimeoutSpan means waiting without limit.
            if (TimeoutSpan != default && sw.Elapsed > TimeoutSpan) throw Exceptions.Timeout();
          }
        });
      }

      if (Task.IsFaulted) throw new(Task.Exception!.FormattedMessage(), Task.Exception);

      return Value_;
    }
  }

  public bool IsCompleted => Task.IsCompleted;

  public bool IsFaulted => Task.IsFaulted;

  private static string ResStr(int no) => Program.ResStr.Get("Pre", no);
}
