using System;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Ralvero.Common.Data
{
    /// <summary>Something a long job polls to learn that it should stop</summary>
    public interface ICancellationPending
    {
        bool CancellationPending { get; }
    }

    public static class CancellationPendingMixIn
    {
        /// <summary>Runs func to its end, then stops the job (OperationCanceledException) if it was asked to stop meanwhile</summary>
        public static T ForcedCancelableInvoke<T>(this ICancellationPending cancel, Func<T> func)
        {
            var ret = func();
            if (cancel?.CancellationPending == true) throw new OperationCanceledException();
            return ret;
        }
    }

    /// <summary>
    /// One background job on its own thread: Start runs it, Cancel asks it to stop (the job polls
    /// <see cref="CancellationPending"/>), Wait and CancelAndWait join it. An exception that ends
    /// the job is kept in <see cref="Error"/>.
    /// </summary>
    public class AsyncWork : ICancellationPending, IDisposable
    {
        private Thread Thread { get; set; }
        private TaskCompletionSource<bool> Completion { get; set; } = Done();
        private volatile bool _cancellationPending;

        public bool CancellationPending => _cancellationPending;

        public bool IsBusy => Thread != null && Thread.IsAlive;

        public Exception Error { get; private set; }

        public ApartmentState ApartmentState { get; set; } = ApartmentState.MTA;

        private static TaskCompletionSource<bool> Done()
        {
            var done = new TaskCompletionSource<bool>();
            done.SetResult(true);
            return done;
        }

        /// <summary>A new work that is already running the action</summary>
        public static AsyncWork StartNow(Action action)
        {
            var work = new AsyncWork();
            work.Start(action);
            return work;
        }

        /// <summary>Runs the action on a new background thread; a running job is cancelled first</summary>
        public void Start(Action action)
        {
            if (IsBusy) CancelAndWait();
            _cancellationPending = false;
            Error = null;
            var completion = new TaskCompletionSource<bool>();
            Completion = completion;
            Thread = new Thread(() =>
            {
                try { action(); }
                catch (Exception ex) when (!(ex is ThreadAbortException))
                {
                    Error = ex;
                    if (!(ex is OperationCanceledException)) Log.Add(nameof(AsyncWork), ex.ToString(), true);
                }
                finally { completion.TrySetResult(true); }
            }) { IsBackground = true };
            Thread.SetApartmentState(ApartmentState);
            Thread.Start();
        }

        /// <summary>Same as Start: every start gets a thread of its own</summary>
        public void StartNewThread(Action action) => Start(action);

        /// <summary>Starts on a new thread of the given apartment; isBackground false keeps the process alive while it runs</summary>
        public void StartNewThread(Action action, ApartmentState apartmentState, bool isBackground)
        {
            ApartmentState = apartmentState;
            Start(action);
            Thread.IsBackground = isBackground;
        }

        private System.Collections.Concurrent.ConcurrentQueue<System.Action> Requests { get; } =
            new System.Collections.Concurrent.ConcurrentQueue<System.Action>();

        /// <summary>Runs the action on the work's thread (which calls DoActions) and waits for it</summary>
        public void Invoke(Action action) => Invoke(() => { action(); return 0; });

        public TResult Invoke<TResult>(Func<TResult> func)
        {
            if (Thread == Thread.CurrentThread) return func();
            var done = new TaskCompletionSource<TResult>();
            Requests.Enqueue(() =>
            {
                try { done.SetResult(func()); }
                catch (Exception ex) { done.SetException(ex); }
            });
            try { return done.Task.Result; }
            catch (AggregateException ex) { throw ex.InnerException; }
        }

        /// <summary>Runs the actions that Invoke queued; called by the work's own loop</summary>
        public void DoActions()
        {
            while (Requests.TryDequeue(out var request)) request();
        }

        /// <summary>Runs the action repeatedly, sleeping interval between runs, until cancelled: as the job, or, called
        /// from the job's own thread, there (the job goes on after the loop)</summary>
        public void CancelableWhile(TimeSpan interval, Action action)
        {
            void Loop()
            {
                while (!CancellationPending)
                {
                    action();
                    if (!CancellationPending) Thread.Sleep(interval);
                }
            }
            if (Thread == Thread.CurrentThread) Loop();
            else Start(Loop);
        }

        public void CancelableWhile(int intervalMsec, Action action) => CancelableWhile(TimeSpan.FromMilliseconds(intervalMsec), action);

        public void CancelableWhile(Action action) => CancelableWhile(TimeSpan.FromMilliseconds(1), action);

        public void Cancel() => _cancellationPending = true;

        /// <summary>Waits for the job to end; true if it ended in time</summary>
        public bool Wait() => Wait(false, -1);

        public bool Wait(int timeoutMsec) => Wait(false, timeoutMsec);

        public bool Wait(double timeoutMsec) => Wait(false, (int)timeoutMsec);

        public bool Wait(TimeSpan timeout) => Wait(false, (int)timeout.TotalMilliseconds);

        /// <summary>Waits for the job; with doEvents the caller's window messages are handled meanwhile</summary>
        public bool Wait(bool doEvents, int timeoutMsec)
        {
            var thread = Thread;
            if (thread == null || thread == Thread.CurrentThread) return true;
            if (!doEvents) return timeoutMsec < 0 ? thread.Join(-1) : thread.Join(timeoutMsec);
            var start = DateTime.Now;
            while (thread.IsAlive)
            {
                if (timeoutMsec >= 0 && (DateTime.Now - start).TotalMilliseconds > timeoutMsec) return false;
                Application.DoEvents();
                Thread.Sleep(1);
            }
            return true;
        }

        public bool Wait(bool doEvents, double timeoutMsec) => Wait(doEvents, (int)timeoutMsec);

        public bool CancelAndWait() => CancelAndWait(false, -1);

        public bool CancelAndWait(int timeoutMsec) => CancelAndWait(false, timeoutMsec);

        public bool CancelAndWait(double timeoutMsec) => CancelAndWait(false, (int)timeoutMsec);

        public bool CancelAndWait(TimeSpan timeout) => CancelAndWait(false, (int)timeout.TotalMilliseconds);

        public bool CancelAndWait(bool doEvents, int timeoutMsec)
        {
            Cancel();
            return Wait(doEvents, timeoutMsec);
        }

        public bool CancelAndWait(bool doEvents, double timeoutMsec) => CancelAndWait(doEvents, (int)timeoutMsec);

        /// <summary>A task that completes when the current job ends</summary>
        public Task ToTask() => Completion.Task;

        public void Dispose() => CancelAndWait(1000);
    }

    /// <summary>
    /// A work that runs its action every interval until cancelled. Built with an action it starts
    /// at once; runNow says whether the first run comes at once or after one interval.
    /// </summary>
    public class TimerWork : AsyncWork
    {
        public TimeSpan Interval { get; set; }

        public TimerWork() { }

        public TimerWork(TimeSpan interval, Action action) : this(interval, false, action) { }

        public TimerWork(TimeSpan interval, bool runNow, Action action)
        {
            Interval = interval;
            Start(runNow, action);
        }

        public void Start(TimeSpan interval, bool runNow, Action action)
        {
            Interval = interval;
            Start(runNow, action);
        }

        private void Start(bool runNow, Action action) =>
            Start(() =>
            {
                if (!runNow && !SleepInterval()) return;
                while (!CancellationPending)
                {
                    action();
                    if (!SleepInterval()) return;
                }
            });

        /// <summary>Sleeps one interval in short steps; false once cancelled</summary>
        private bool SleepInterval()
        {
            var end = DateTime.Now + Interval;
            while (DateTime.Now < end)
            {
                if (CancellationPending) return false;
                Thread.Sleep(Math.Max(1, Math.Min(50, (int)(end - DateTime.Now).TotalMilliseconds)));
            }
            return !CancellationPending;
        }
    }
}
