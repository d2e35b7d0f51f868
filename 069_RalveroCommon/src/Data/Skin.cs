/*
 * Wraps caller-supplied delegates in reusable behaviours: error dialogs or error recording, a
 * delayed progress window, timed START/END logging, retries, scoped disposal, flag toggles,
 * string-keyed locks, background tasks, timeouts and exception rewrapping. Most families have
 * Action and Func overloads. The Action form forwards to the Func form with a dummy result, so the
 * real logic sits in one generic method per family. The progress family shares static counters:
 * ProgressInner starts a worker through StartProgress, which shows a ProgressForm on its own STA
 * thread only after a delay, while ProgressDisable raises a counter that RefreshProgress uses to
 * hide or reshow open forms. The string-keyed lock and single-entry helpers share process-wide
 * dictionaries that are guarded by locking the dictionary itself.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using System.ComponentModel;
using Ralvero.Common.UI;
using System.Threading.Tasks;
using System.Timers;
namespace Ralvero.Common.Data
{
    // 挙動の違うメソッドを包むメソッドです
    public static class Skin
    {
        #region ExceptionMsg
        /// <summary>
        /// Same as the two-argument overload with no custom message, so the dialog shows the
        /// exception itself.
        /// </summary>
        public static bool ExceptionMsg(Action act)
        {
            return ExceptionMsg(null, act);
        }
        /// <summary>
        /// Runs act and returns true. On any exception it shows an OK error dialog, using errMsg
        /// when it is non-empty and the exception otherwise, then calls Err.Common.SetCancel and
        /// returns false instead of rethrowing.
        /// </summary>
        public static bool ExceptionMsg(string errMsg, Action act)
        {
            try
            {
                act();
                return true;
            }
            catch (Exception ex)
            {
                if (errMsg.IsNullOrEmpty())
                {
                    Err.Common.ShowErrMsgBox(ex, MsgBoxButtons.OK);
                }
                else
                {
                    Err.Common.ShowErrMsgBox(errMsg, MsgBoxButtons.OK);
                }
                Err.Common.SetCancel();
                return false;
            }
        }
        #endregion
        #region Progress
        #region Used
        /// <summary>
        /// Forwards to the generic overload with a dummy result of 0.
        /// </summary>
        public static void Msg(string msg, Action act)
        {
            Msg(msg, () =>
            {
                act();
                return 0;
            });
        }
        /// <summary>
        /// Shows a topmost, buttonless MsgBox holding msg from a background task while func runs on
        /// the calling thread. The box appears at once, with no delay, unlike Progress.
        /// </summary>
        public static TResult Msg<TResult>(string msg, Func<TResult> func)
        {
            bool close = false;

            Async(() =>
            {
                var main = new MsgBox(msg, null);
                main.Buttons = MsgBoxButtons.None;
                main.TopMost = true;
                main.Show();
                // This loop is the only message pump for the box on that thread, so without
                // DoEvents the box would not paint or respond.
                while (!close)
                {
                    Thread.Sleep(1);
                    Application.DoEvents();
                }
                main.Close();
            });
            try
            {
                return func();
            }
            finally
            {
                // Set in finally so the box also closes when func throws; the exception still
                // propagates to the caller.
                close = true;
            }
        }
        /// <summary>
        /// Uses the default delay and a non-cancelable form; the progress args are not passed to
        /// func.
        /// </summary>
        public static TResult Progress<TResult>(string msg, Func<TResult> func)
        {
            return ProgressInner(msg, DefaultProgressDelayMsec, false, _ => func());
        }
        public static TResult Progress<TResult>(
            string msg,
            SkinProgressFunc<TResult> func)
        {
            return ProgressInner(
                msg,
                DefaultProgressDelayMsec,
                false,
                args => func(args));
        }
        /// <summary>
        /// Milliseconds a progress operation must still be running before its form appears; work
        /// that finishes sooner shows nothing.
        /// </summary>
        const int DefaultProgressDelayMsec = 400;
        #region Der
        /// <summary>
        /// These overloads only adapt Action, Func and args-taking delegates to ProgressInner,
        /// choosing either the default delay or a given one; none of them is cancelable.
        /// </summary>
        public static void Progress(string msg, Action act)
        {
            ProgressInner(msg, DefaultProgressDelayMsec, false, _ =>
            {
                act();
                return 0;
            });
        }
        public static void Progress(string msg, int delayMsec, Action act)
        {
            ProgressInner(msg, delayMsec, false, _ =>
            {
                act();
                return 0;
            });
        }
        public static TResult Progress<TResult>(string msg, int delayMsec, Func<TResult> func)
        {
            return ProgressInner(msg, delayMsec, false, _ => func());
        }
        public static void Progress(string msg, SkinProgressAction act)
        {
            ProgressInner(msg, DefaultProgressDelayMsec, false, args =>
            {
                act(args);
                return 0;
            });
        }
        public static void Progress(string msg, int delayMsec, SkinProgressAction act)
        {
            ProgressInner(msg, delayMsec, false, args =>
            {
                act(args);
                return 0;
            });
        }
        public static TResult Progress<TResult>(string msg, int delayMsec, SkinProgressFunc<TResult> func)
        {
            return ProgressInner(msg, delayMsec, false, args => func(args));
        }
        #endregion
        /// <summary>
        /// Action form of ProgressDisable, forwarding with a dummy result.
        /// </summary>
        public static void ProgressDisable(Action act)
        {
            ProgressDisable(() =>
            {
                act();
                return 0;
            });
        }
        /// <summary>
        /// Hides progress forms while func runs. The disable counter is raised before func and
        /// lowered in finally, and RefreshProgress runs after each change so that forms already
        /// open follow the new count. Nested calls stay hidden until the outermost one ends,
        /// because visibility is checked as counter &lt;= 0. StartProgress also waits while the
        /// counter is above zero, so no new form opens meanwhile.
        /// </summary>
        public static TResult ProgressDisable<TResult>(Func<TResult> func)
        {
            try
            {
                ProgressDisableCounter.Up();
                RefreshProgress();
                return func();
            }
            finally
            {
                ProgressDisableCounter.Down();
                RefreshProgress();
            }
        }
        #endregion
        #region NewFunc
        /// <summary>
        /// Like Progress, but the form shows a cancel button and act can read
        /// args.CancellationPending, which mirrors that button; stopping the work is left to act.
        /// </summary>
        public static void CancelableProgress(
            string msg,
            SkinCancelableProgressAction act)
        {
            ProgressInner(msg, DefaultProgressDelayMsec, true, args =>
            {
                act(args);
                return 0;
            });
        }
        /// <summary>
        /// Passes func straight through because it already has the cancelable signature
        /// ProgressInner expects.
        /// </summary>
        public static TResult CancelableProgress<TResult>(
            string msg,
            SkinCancelableProgressFunc<TResult> func)
        {
            return ProgressInner(msg, DefaultProgressDelayMsec, true, func);
        }
        public static void CancelableProgress(
            string msg,
            int delayMsec,
            SkinCancelableProgressAction act)
        {
            ProgressInner(msg, delayMsec, true, args =>
            {
                act(args);
                return 0;
            });
        }
        public static TResult CancelableProgress<TResult>(
            string msg,
            int delayMsec,
            SkinCancelableProgressFunc<TResult> func)
        {
            return ProgressInner(msg, delayMsec, true, func);
        }
        /// <summary>
        /// Cancel takes effect even if act never checks for it; see the generic overload with a
        /// delay.
        /// </summary>
        public static void ForcedCancelableProgress(
            string msg,
            SkinCancelableProgressAction act)
        {
            ForcedCancelableProgress(msg, DefaultProgressDelayMsec, act);
        }
        public static TResult ForcedCancelableProgress<TResult>(
            string msg,
            SkinCancelableProgressFunc<TResult> func)
        {
            return ForcedCancelableProgress<TResult>(msg, DefaultProgressDelayMsec, func);
        }
        /// <summary>
        /// Uses bool as a dummy result type so the generic overload can be reused.
        /// </summary>
        public static void ForcedCancelableProgress(
            string msg,
            int delayMsec,
            SkinCancelableProgressAction act)
        {
            ForcedCancelableProgress<bool>(msg, delayMsec, args =>
            {
                act(args);
                return true;
            });
        }
        /// <summary>
        /// Runs func on a separate task and polls it every millisecond from inside a cancelable
        /// progress. When the task ends, its result is returned or its first inner exception
        /// rethrown. If the cancel button is pressed first, Err.Common.ThrowCancel is called at
        /// once, so the caller stops waiting; the task itself is not stopped by this code and keeps
        /// running.
        /// </summary>
        public static TResult ForcedCancelableProgress<TResult>(
            string msg,
            int delayMsec,
            SkinCancelableProgressFunc<TResult> func)
        {
            var funcInner = (SkinCancelableProgressFunc<TResult>)(cancel =>
            {
                Task<TResult> task = Async(() => func(cancel));

                while (true)
                {
                    if (task.IsCompleted)
                    {
                        if (task.IsFaulted)
                        {
                            // Throws the first inner exception rather than the AggregateException,
                            // so callers see the same exception func threw.
                            throw task.Exception.InnerExceptions.First();
                        }
                        return task.Result;
                    }

                    if (cancel.CancellationPending)
                    {
                        Err.Common.ThrowCancel();
                    }

                    1.MSec().Sleep();
                }
            });
            return CancelableProgress<TResult>(msg, delayMsec, funcInner);
        }
        #endregion
        #endregion
        #region 個別
        #region Result
        /// <summary>
        /// Runs act and returns default(TResult).
        /// </summary>
        public static TResult Result<TResult>(Action act)
        {
            return Result(default(TResult), act);
        }
        /// <summary>
        /// Runs act, then returns the supplied result.
        /// </summary>
        public static TResult Result<TResult>(TResult result, Action act)
        {
            act();
            return result;
        }
        public static TResult Result<TResult>(Func<TResult> func)
        {
            return Result(default(TResult), func);
        }
        /// <summary>
        /// func's own return value is not used; the supplied result is returned after func runs.
        /// </summary>
        public static TResult Result<TResult>(TResult result, Func<TResult> func)
        {
            func();
            return result;
        }
        #endregion
        #region Log
        /// <summary>
        /// Overloads without a category pass an empty one to the main Log method.
        /// </summary>
        public static void Log(string msg, Action act)
        {
            Log("", msg, _ =>
            {
                act();
                return 0;
            });
        }
        public static TResult Log<TResult>(string msg, Func<TResult> func)
        {
            return Log("", msg, _ => func());
        }
        public static void Log(string msg, SkinLogAction act)
        {
            Log("", msg, args =>
            {
                act(args);
                return 0;
            });
        }
        public static TResult Log<TResult>(string msg, SkinLogFunc<TResult> func)
        {
            return Log("", msg, func);
        }
        public static void Log(string category, string msg, Action act)
        {
            Log(category, msg, _ =>
            {
                act();
                return 0;
            });
        }
        public static TResult Log<TResult>(string category, string msg, Func<TResult> func)
        {
            return Log(category, msg, _ => func());
        }
        public static void Log(string category, string msg, SkinLogAction act)
        {
            Log(category, msg, args =>
            {
                act(args);
                return 0;
            });
        }
        /// <summary>
        /// Writes a START entry, runs func, then writes an END entry with the elapsed wall time and
        /// the processor time counted by ThreadProcessorStopwatch. Exceptions are recorded through
        /// Err.Common.SetErr and rethrown. args carries the category, msg and the wall-clock
        /// stopwatch into func.
        /// </summary>
        public static TResult Log<TResult>(string category, string msg, SkinLogFunc<TResult> func)
        {
            var sw = Stopwatch.StartNew();
            var args = new SkinLogArgs(category, msg, sw);

            Ralvero.Common.Data.Log.Add(category, msg + " START");
            // Started after the START entry is written, so the Cpu figure excludes that write
            // while the wall-clock Time includes it.
            var processorSw = ThreadProcessorStopwatch.StartNew();

            Action addEndLog = () =>
            {
                Ralvero.Common.Data.Log.Add(category,
                    $"{msg} END " +
                    $"Time={sw.ElapsedMilliseconds}msec " +
                    $"Cpu={processorSw.Elapsed.TotalMilliseconds}msec");
            };
            // Only an exact Task result takes this branch. For Task<T> the types differ, so the
            // else branch runs and END is written as soon as the task object is returned, not when
            // it completes.
            if (typeof(TResult) == typeof(Task))
            {
                // awaitをする場合はTaskでの戻り値としたほうがよさそうだ
                Task task;
                // If func throws synchronously before returning a task, the error and END are
                // logged here and the exception is rethrown, because no continuation will exist.
                try
                {
                    task = func(args) as Task;
                }
                catch (Exception ex)
                {
                    Err.Common.SetErr(ex);
                    addEndLog();
                    throw;
                }
                // The continuation records a fault and writes END when the task finishes.
                // Returning t and unwrapping gives a task that completes after the END entry with
                // t's own outcome, so awaiting callers still observe its exception.
                task = task.ContinueWith(t =>
                {
                    if (t.IsFaulted) Err.Common.SetErr(t.Exception.InnerException);
                    addEndLog();
                    return t;
                }).Unwrap();
                return (TResult)(object)task;
            }
            else
            {
                try
                {
                    return func(args);
                }
                catch (Exception ex)
                {
                    Err.Common.SetErr(ex);
                    throw;
                }
                finally
                {
                    addEndLog();
                }
            }

        }
        #region Der
        public static void Log(MethodBase method, string msg, Action act)
        {
            Log(method, msg, _ =>
            {
                act();
                return 0;
            });
        }
        public static TResult Log<TResult>(
            MethodBase method,
            string msg,
            Func<TResult> func)
        {
            return Log<TResult>(method, msg, _ => func());
        }
        public static void Log(MethodBase method, string msg, SkinLogAction act)
        {
            Log(method, msg, args =>
            {
                act(args);
                return 0;
            });
        }
        /// <summary>
        /// Derives the category from the declaring type's ImplementationName and prefixes msg with
        /// the method's ImplementationName, adding a space only when msg is non-empty. For example,
        /// method Load with msg file gives "Load file", and with an empty msg just "Load". A null
        /// method falls back to an empty category and the unchanged msg.
        /// </summary>
        public static TResult Log<TResult>(
            MethodBase method,
            string msg,
            SkinLogFunc<TResult> func)
        {
            if (method == null) return Log<TResult>("", msg, func);
            string category = method.DeclaringType.ImplementationName();
            msg = method.ImplementationName() + (msg.IsNullOrEmpty() ? "" : " ") + msg;
            return Log<TResult>(category, msg, func);
        }
        public static void Log(MethodInfoLite method, string msg, Action act)
        {
            Log(method, msg, _ =>
            {
                act();
                return 0;
            });
        }
        public static TResult Log<TResult>(
            MethodInfoLite method,
            string msg,
            Func<TResult> func)
        {
            return Log(method, msg, args => func());
        }
        public static void Log(MethodInfoLite method, string msg, SkinLogAction act)
        {
            Log(method, msg, args =>
            {
                act(args);
                return 0;
            });
        }
        /// <summary>
        /// Same composition as the MethodBase overload, using TypeName as the category and Name as
        /// the message prefix.
        /// </summary>
        public static TResult Log<TResult>(
            MethodInfoLite method,
            string msg,
            SkinLogFunc<TResult> func)
        {
            string category = method.TypeName;
            msg = method.Name + (msg.IsNullOrEmpty() ? "" : " ") + msg;
            return Log<TResult>(category, msg, func);
        }
        #endregion
        #endregion
        #region Retry
        /// <summary>
        /// The simple overloads pass a fresh counter and no delay between attempts.
        /// </summary>
        public static void Retry(int max, Action act)
        {
            var cnt = 0;
            Retry<int>(max, ref cnt, 0.Sec(), _ =>
            {
                act();
                return 0;
            });
        }
        public static TResult Retry<TResult>(
            int max,
            Func<TResult> func)
        {
            var cnt = 0;
            return Retry<TResult>(max, ref cnt, 0.Sec(), _ => func());
        }
        public static void Retry(
            int max,
            SkinRetryAction act)
        {
            var cnt = 0;
            Retry(max, ref cnt, 0.Sec(), index =>
            {
                act(index);
                return 0;
            });
        }
        public static TResult Retry<TResult>(
            int max,
            SkinRetryFunc<TResult> func)
        {
            var cnt = 0;
            return Retry(max, ref cnt, 0.Sec(), func);
        }

        #region Der
        /// <summary>
        /// The ref count overloads let the caller read the final attempt index after the call.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public static void Retry(int max, ref int count, Action act)
        {
            Retry(max, ref count, 0.Sec(), _ =>
            {
                act();
                return 0;
            });
        }
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public static TResult Retry<TResult>(
            int max,
            ref int count,
            Func<TResult> func)
        {
            return Retry(max, ref count, 0.Sec(), _ => func());
        }
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public static void Retry(int max, TimeSpan delay, Action act)
        {
            var cnt = 0;
            Retry(max, ref cnt, delay, (_) =>
            {
                act();
                return 0;
            });
        }
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public static TResult Retry<TResult>(
            int max,
            TimeSpan delay,
            Func<TResult> func)
        {
            var cnt = 0;
            return Retry(max, ref cnt, delay, _ => func());
        }
        /// <summary>
        /// Calls func with the attempt index, starting at 0 and going up to max inclusive, so max +
        /// 1 attempts run in total. Each failure is recorded with Err.Common.SetErr. Failures
        /// before the last sleep for delay and try again; the last failure is rethrown. With max =
        /// 2, attempts 0 and 1 may fail, and a failure at 2 propagates. On success, count holds the
        /// index of the successful attempt.
        /// </summary>
        static TResult Retry<TResult>(
            int max,
            ref int count,
            TimeSpan delay,
            SkinRetryFunc<TResult> func)
        {
            count = 0;
            while (count <= max)
            {
                try
                {
                    return func(count);
                }
                catch (Exception ex)
                {
                    Err.Common.SetErr(ex);

                    if (count >= max)
                    {
                        throw;
                    }

                    delay.Sleep();
                }
                count++;
            }
            // Reached only when max is negative, because the loop body then never runs.
            throw new Exception("Retry Exception");
        }
        #endregion
        #endregion
        #region Dispose
        /// <summary>
        /// Gives act a new DisposableManager that is disposed when act ends.
        /// </summary>
        public static void Dispose(SkinDisposeAction act)
        {
            Dispose(
                mng =>
                {
                    act(mng);
                    return 0;
                });
        }
        public static TResult Dispose<TResult>(SkinDisposeFunc<TResult> func)
        {
            return Dispose(new DisposableManager(), func);
        }

        #region Der
        /// <summary>
        /// The caller supplies the manager, and this call disposes it at the end as well.
        /// </summary>
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public static void Dispose(DisposableManager manager, Action act)
        {
            Dispose(manager, () =>
            {
                act();
                return 0;
            });
        }
        [EditorBrowsable(EditorBrowsableState.Advanced)]
        public static TResult Dispose<TResult>(DisposableManager manager, Func<TResult> func)
        {
            return Dispose(manager, _ => func());
        }
        /// <summary>
        /// Disposes manager in finally, so whatever func registered with it is released whether
        /// func returns or throws.
        /// </summary>
        static TResult Dispose<TResult>(DisposableManager manager, SkinDisposeFunc<TResult> func)
        {
            try
            {
                return func(manager);
            }
            finally
            {
                manager.Dispose();
            }
        }
        #endregion

        #endregion

        #region Boolean
        #region Boolean
        public static void True(ref bool value, Action act)
        {
            True(ref value, () =>
            {
                act();
                return 0;
            });
        }

        /// <summary>
        /// Sets value to true for the duration of func and to false afterwards, even when func
        /// throws. The flag is reset to false, not to whatever it held before, so an inner call on
        /// the same flag clears it while an outer call is still running.
        /// </summary>
        public static TResult True<TResult>(ref bool value, Func<TResult> func)
        {
            value = true;
            try
            {
                return func();
            }
            finally
            {
                value = false;
            }
        }

        public static void True(Action<bool> setBoolAction, Action act)
        {
            True(setBoolAction, () =>
            {
                act();
                return 0;
            });
        }

        /// <summary>
        /// Same pattern through a setter delegate, for flags that cannot be passed by ref, such as
        /// properties.
        /// </summary>
        public static TResult True<TResult>(Action<bool> setBoolAction, Func<TResult> func)
        {
            setBoolAction(true);
            try
            {
                return func();
            }
            finally
            {
                setBoolAction(false);
            }
        }
        #endregion
        #endregion
        #region Lock
        public static void CancelableLock(object lockObj, ICancellationPending cancel, Action act)
        {
            CancelableLock(lockObj, cancel, () =>
            {
                act();
                return 0;
            });
        }
        /// <summary>
        /// Tries to acquire the monitor in 100 ms slices, checking cancel between tries. If
        /// cancellation is requested before the lock is obtained, func is not run and
        /// default(TResult) is returned. A string key is first mapped to its shared lock object.
        /// </summary>
        public static TResult CancelableLock<TResult>(object lockObj, ICancellationPending cancel, Func<TResult> func)
        {
            if (lockObj is string str) lockObj = GetLockObj(str);
            while (Monitor.TryEnter(lockObj, 100) == false)
            {
                if (cancel.CancellationPending) return default(TResult);
            }
            try
            {
                return func();
            }
            finally
            {
                Monitor.Exit(lockObj);
            }
        }
        /// <summary>
        /// Extension method usable on any object. A string is replaced by the object registered for
        /// its value, so two distinct string instances with equal text lock the same object.
        /// </summary>
        public static void Lock(this object lockObj, Action act)
        {
            Lock(lockObj, () =>
            {
                act();
                return 0;
            });
        }
        public static TResult Lock<TResult>(this object lockObj, Func<TResult> func)
        {
            if (lockObj is string str) lockObj = GetLockObj(str);
            lock (lockObj)
            {
                return func();
            }
        }

        /// <summary>
        /// Named form of Lock for string keys.
        /// </summary>
        public static void LockByStr(string str, Action act)
        {
            Lock(str, act);
        }
        public static TResult LockByStr<TResult>(string str, Func<TResult> func)
        {
            return Lock(str, func);
        }

        /// <summary>
        /// Returns the one lock object for str, creating it on first request. Entries are never
        /// removed, so each distinct key stays in the dictionary for the life of the process.
        /// </summary>
        static object GetLockObj(string str)
        {
            lock (StrLockObjs)
            {
                if (StrLockObjs.ContainsKey(str).Not())
                {
                    StrLockObjs.Add(str, new object());
                }
                return StrLockObjs[str];
            }
        }

        /// <summary>
        /// Reports whether the lock for str is held. An unknown key returns false without creating
        /// an entry. Because Monitor is reentrant, a thread that itself holds the lock also gets
        /// false, and the answer can change right after it is returned.
        /// </summary>
        public static bool IsLocked(string str)
        {
            lock (StrLockObjs)
            {
                if (StrLockObjs.ContainsKey(str).Not())
                {
                    return false;
                }
            }
            object obj = GetLockObj(str);
            if (Monitor.TryEnter(obj))
            {
                Monitor.Exit(obj);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Maps each key string to its lock object; guarded by locking the dictionary itself.
        /// </summary>
        static Dictionary<string, object> StrLockObjs { get; } = new Dictionary<string, object>();


        /// <summary>
        /// With a timeout of 0, act is skipped at once if the lock is held.
        /// </summary>
        public static void TryLock(object lockObj, Action act)
        {
            TryLock(lockObj, 0, act);
        }

        /// <summary>
        /// Runs act only if the lock can be taken within msecTimeout milliseconds. Otherwise it
        /// returns silently, without running act or reporting anything.
        /// </summary>
        public static void TryLock(object lockObj, int msecTimeout, Action act)
        {
            if (lockObj is string str) lockObj = GetLockObj(str);
            if (Monitor.TryEnter(lockObj, msecTimeout).Not())
            {
                return;
            }
            try
            {
                act();
            }
            finally
            {
                Monitor.Exit(lockObj);
            }
        }
        #region SingleEntry
        /// <summary>
        /// Runs func only when no other call with the same key is in progress, and returns
        /// default(TResult) otherwise. Unlike Monitor, the flag is not tied to a thread, so a
        /// nested call on the same thread with the same key is also rejected.
        /// </summary>
        public static TResult TrySingleEntry<TResult>(string str, Func<TResult> func)
        {
            if (TrySingleEnterInner(str).Not()) return default(TResult);

            try
            {
                return func();
            }
            finally
            {
                ExitSingleEnter(str);
            }
        }

        public static void TrySingleEntry(string str, Action act)
        {
            TrySingleEntry(str, () =>
            {
                act();
                return true;
            });
        }
        /// <summary>
        /// Checks and sets the flag under one lock, so only one of several concurrent callers gets
        /// true.
        /// </summary>
        static bool TrySingleEnterInner(string str)
        {
            lock (SingleEntryFlags)
            {
                if (SingleEntryFlags.ContainsKey(str).Not())
                {
                    SingleEntryFlags.Add(str, false);
                }

                if (SingleEntryFlags[str])
                {
                    return false;
                }
                SingleEntryFlags[str] = true;
                return true;
            }
        }
        /// <summary>
        /// Clears the flag; an unknown key is ignored.
        /// </summary>
        static void ExitSingleEnter(string str)
        {
            lock (SingleEntryFlags)
            {
                if (SingleEntryFlags.ContainsKey(str).Not()) return;
                SingleEntryFlags[str] = false;
            }
        }
        /// <summary>
        /// Per-key busy flags; entries are created on first use and kept afterwards.
        /// </summary>
        static Dictionary<string, bool> SingleEntryFlags { get; } = new Dictionary<string, bool>();
        #endregion
        #endregion
        #region Async
        /// <summary>
        /// Runs act on a thread-pool task, first registering the current thread with
        /// ThreadInfoManager under a name built from the delegate. An exception is logged and
        /// rethrown, so the returned task ends faulted.
        /// </summary>
        public static Task Async(Action act)
        {
            return Task.Factory.StartNew(() =>
            {
                try
                {
                    ThreadInfoManager.AddCurrentThread("Skin.Async " + act.GetFullName());
                    act();
                }
                catch (Exception ex)
                {
                    Ralvero.Common.Data.Log.Add("Skin.Async Exception");
                    Ralvero.Common.Data.Log.Add(ex);
                    throw;
                }
            });
        }
        /// <summary>
        /// Same as Async(Action), but the task carries func's result.
        /// </summary>
        public static Task<TResult> Async<TResult>(Func<TResult> func)
        {
            return Task.Factory.StartNew(() =>
            {
                try
                {
                    ThreadInfoManager.AddCurrentThread("Skin.Async " + func.GetFullName());
                    return func();
                }
                catch (Exception ex)
                {
                    Ralvero.Common.Data.Log.Add("Skin.Async Exception");
                    Ralvero.Common.Data.Log.Add(ex);
                    throw;
                }
            });
        }
        #endregion
        #region ExceptionResult
        /// <summary>
        /// Returns true when act completes and false when it throws; the exception is recorded with
        /// Err.Common.SetErr rather than shown or rethrown.
        /// </summary>
        public static bool ExceptionResult(Action act)
        {
            return ExceptionResult(null, act);
        }
        public static bool ExceptionResult(string errMsg, Action act)
        {
            return ExceptionResult(out _, errMsg, () =>
            {
                act();
                return 0;
            });
        }
        public static bool ExceptionResult<TResult>(
            out TResult result,
            Func<TResult> func)
        {
            return ExceptionResult(out result, null, func);
        }
        /// <summary>
        /// result stays default(TResult) on failure. A non-empty errMsg is recorded in place of the
        /// exception itself.
        /// </summary>
        public static bool ExceptionResult<TResult>(
            out TResult result,
            string errMsg,
            Func<TResult> func)
        {
            result = default(TResult);
            try
            {
                result = func();
                return true;
            }
            catch (Exception ex)
            {
                if (errMsg.IsNullOrEmpty())
                {
                    Err.Common.SetErr(ex);
                }
                else
                {
                    Err.Common.SetErr(errMsg);
                }
                return false;
            }
        }

        #region ExceptionIgnore
        /// <summary>
        /// Discards any exception from act without recording it.
        /// </summary>
        public static void ExceptionIgnore(Action act)
        {
            try
            {
                act();
            }
            catch
            {
            }
        }
        public static TResult ExceptionIgnore<TResult>(
            Func<TResult> func)
        {
            return ExceptionIgnore(default(TResult), func);
        }
        /// <summary>
        /// Returns defaultResult when func throws, without recording the error.
        /// </summary>
        public static TResult ExceptionIgnore<TResult>(
            TResult defaultResult,
            Func<TResult> func)
        {
            try
            {
                return func();
            }
            catch
            {
                return defaultResult;
            }
        }
        #endregion

        #region ExceptionLog
        /// <summary>
        /// Records any exception with Err.Common.SetErr and continues.
        /// </summary>
        public static void ExceptionLog(System.Action act)
        {
            try
            {
                act();
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
            }
        }
        public static TResult ExceptionLog<TResult>(
            System.Func<TResult> func)
        {
            return ExceptionLog(default(TResult), func);
        }
        /// <summary>
        /// Records the exception and returns defaultResult instead.
        /// </summary>
        public static TResult ExceptionLog<TResult>(
            TResult defaultResult,
            System.Func<TResult> func)
        {
            try
            {
                return func();
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                return defaultResult;
            }
        }
        #endregion
        #endregion
        /// <summary>
        /// The overloads without a sleep argument pass zero, which makes the wait loop call func
        /// back to back.
        /// </summary>
        public static void Loop(int timeoutMsec, Func<bool> func)
        {
            Loop(timeoutMsec.MSec(), 0.MSec(), func);
        }

        public static void Loop(int timeoutMsec, int sleepMsec, Func<bool> func)
        {
            Loop(timeoutMsec.MSec(), sleepMsec.MSec(), func);
        }

        public static void Loop(TimeSpan timeoutTime, Func<bool> func)
        {
            Loop(timeoutTime, 0.MSec(), func);
        }

        /// <summary>
        /// Calls func until it returns true. func always runs at least once, and the timeout is
        /// checked only after a false result. With a 1000 ms timeout and 100 ms sleep, func runs
        /// roughly eleven times before Exceptions.Timeout is thrown. A func that blocks is not
        /// interrupted.
        /// </summary>
        public static void Loop(TimeSpan timeoutTime, TimeSpan sleepTime, Func<bool> func)
        {
            var sw = Stopwatch.StartNew();
            while (func() == false)
            {
                if (sw.Elapsed > timeoutTime)
                {
                    throw Exceptions.Timeout();
                }
                Thread.Sleep(sleepTime);
            }
        }
        public static Exception GetException(Action act)
        {
            return GetException(() =>
            {
                act();
                return 0;
            });
        }
        public static Exception GetException<TResult>(
            Func<TResult> func)
        {
            TResult _;
            return GetException(out _, func);
        }

        /// <summary>
        /// Returns null on success, with result set. On failure it returns the caught exception,
        /// already recorded with Err.Common.SetErr, and leaves result at default(TResult).
        /// </summary>
        public static Exception GetException<TResult>(
            out TResult result,
            Func<TResult> func)
        {
            try
            {
                result = func();
                return null;
            }
            catch (Exception ex)
            {
                Err.Common.SetErr(ex);
                result = default(TResult);
                return ex;
            }
        }
        #region Delegate系
        /// <summary>
        /// Runs act directly, with no wrapping.
        /// </summary>
        public static void Invoke(Action act)
        {
            act();
        }

        public static TResult Invoke<TResult>(Func<TResult> func)
        {
            return func();
        }

        /// <summary>
        /// Runs Program.Init before the first use of any Skin member.
        /// </summary>
        static Skin()
        {
            Program.Init();
        }
        #endregion


        #region ChangeException
        public static void ChangeException(string exceptionMsg, Action act)
        {
            ChangeException(exceptionMsg, () =>
            {
                act();
                return 0;
            });
        }
        /// <summary>
        /// The fixed message is turned into a creator that ignores the exception.
        /// </summary>
        public static TResult ChangeException<TResult>(
            string exceptionMsg,
            Func<TResult> func)
        {
            return ChangeException(ex => exceptionMsg, func);
        }
        public static void ChangeException(
            Func<Exception, string> messageCreater,
            Action act)
        {
            ChangeException(messageCreater, () =>
            {
                act();
                return 0;
            });
        }
        /// <summary>
        /// Replaces any exception from func with a plain Exception whose message comes from
        /// messageCreater, keeping the original as its inner exception through SetInnerException.
        /// Catch blocks above therefore see only the type Exception.
        /// </summary>
        public static TResult ChangeException<TResult>(
            Func<Exception, string> messageCreater,
            Func<TResult> func)
        {
            try
            {
                return func();
            }
            catch (Exception ex)
            {
                var newEx = new Exception(messageCreater(ex));
                newEx.SetInnerException(ex);
                throw newEx;
            }
        }
        #endregion
        #region Using
        /// <summary>
        /// Disposes obj after act, including when act throws.
        /// </summary>
        public static void Using<TDisposable>(
            TDisposable obj,
            System.Action<TDisposable> act)
            where TDisposable : IDisposable
        {
            using (obj)
            {
                act(obj);
            }
        }

        public static TResult Using<TDisposable, TResult>(
            TDisposable obj,
            Func<TDisposable, TResult> func)
            where TDisposable : IDisposable
        {
            using (obj)
            {
                return func(obj);
            }
        }
        #endregion
        #region Option
        /// <summary>
        /// Runs act through the skin wrapper when condition is true, and directly otherwise. This
        /// lets any wrapper above be switched on at run time, for example Option(show, a =&gt;
        /// Progress(msg, a), work).
        /// </summary>
        public static void Option(bool condition, System.Action<Action> skin, Action act)
        {
            if (condition)
            {
                skin(act);
            }
            else
            {
                act();
            }
        }
        public static TResult Option<TResult>(
            bool condition,
            Func<Func<TResult>, TResult> skin,
            Func<TResult> func)
        {
            if (condition)
            {
                return skin(func);
            }
            else
            {
                return func();
            }
        }
        #endregion
        #region Wait
        public static void Wait(TimeSpan timeout, Action action)
        {
            Wait(timeout, () =>
            {
                action();
                return true;
            });
        }
        /// <summary>
        /// Runs func on a background task and waits up to timeout. On timeout, Exceptions.Timeout()
        /// is thrown and the task is left running. The timeout exception is built before the wait
        /// result is checked, even when the task finishes in time. If func throws, the wait
        /// surfaces it wrapped in an AggregateException.
        /// </summary>
        public static TResult Wait<TResult>(TimeSpan timeout, Func<TResult> func)
        {
            var task = Async(func);
            BoolMixIn.IfFalseThenException(task.Wait(timeout), Exceptions.Timeout());

            return task.Result;
        }
        #endregion

        #region Prog
        /// <summary>
        /// Number of progress operations currently inside ProgressInner, whether or not a form is
        /// shown.
        /// </summary>
        public static int ProgressCount => ProgressCounter.Value;
        /// <summary>
        /// Nesting depth of ProgressDisable; forms are hidden, and new ones held back, while it is
        /// above zero.
        /// </summary>
        static IntCounter ProgressDisableCounter { get; } = new IntCounter();
        /// <summary>
        /// Number of progress forms currently being shown by StartProgress workers.
        /// </summary>
        static IntCounter ProgressFormCounter { get; } = new IntCounter();
        static IntCounter ProgressCounter { get; } = new IntCounter();
        /// <summary>
        /// Starts the delayed form worker, then runs func on the calling thread with args whose
        /// CancellationPending follows the form's cancel button. When func ends, the worker is
        /// cancelled and waited for up to 500 ms, so no form appears for work shorter than
        /// delayMsec. For an exact Task result, that cleanup moves into a continuation so the form
        /// stays up until the task completes. Other results, including Task&lt;T&gt;, are cleaned
        /// up as soon as func returns.
        /// </summary>
        static TResult ProgressInner<TResult>(
            string msg,
            int delayMsec,
            bool cancelable,
            SkinCancelableProgressFunc<TResult> func)
        {
            var work = StartProgress(msg, delayMsec, cancelable, out var args);
            if (typeof(TResult) == typeof(Task))
            {
                Task task;
                try
                {
                    ProgressCounter.Up();
                    task = func(args) as Task;
                }
                catch
                {
                    // If func throws before handing back a task, the counter and worker are
                    // released here because no continuation will run.
                    ProgressCounter.Down();
                    work.CancelAndWait(false, 500);
                    throw;
                }
                task = task.ContinueWith(t =>
                {
                    ProgressCounter.Down();
                    work.CancelAndWait(false, 500);
                    return t;
                }).Unwrap();

                return (TResult)(object)task;
            }
            else
            {
                try
                {
                    ProgressCounter.Up();
                    return func(args);
                }
                finally
                {
                    ProgressCounter.Down();
                    work.CancelAndWait(false, 500);
                }
            }
        }
        /// <summary>
        /// Returns a running AsyncWork whose thread waits delayMsec in 10 ms steps and gives up
        /// silently if cancelled first. It then waits until progress is not disabled and, for a
        /// non-cancelable progress, until no other form is shown. The form runs on a separate STA
        /// thread, and this worker pumps messages until that thread ends. Nothing is shown when the
        /// process is not user-interactive.
        /// </summary>
        static AsyncWork StartProgress(
            string msg,
            int delayMsec,
            bool cancelable,
            out SkinCancelableProgressArgs args)
        {
            var cancellationPending = false;
            // args reads this local flag through a closure, and the form thread writes it from the
            // cancel button, which links the two.
            args = new SkinCancelableProgressArgs(() => cancellationPending);
            var argsInner = args;

            var work = new AsyncWork();
            work.Start(() =>
            {
                ThreadMixIn.SetName(Thread.CurrentThread, "Progress");
                if (Environment.UserInteractive.Not()) return;
                var sw = Stopwatch.StartNew();
                while (true)
                {
                    Thread.Sleep(10);

                    // With delayMsec 400 and func finishing after 250 ms, ProgressInner cancels
                    // the work, and this loop sees CancellationPending and returns before any form
                    // exists.
                    if (sw.ElapsedMilliseconds < delayMsec)
                    {
                        if (work.CancellationPending) return;
                        continue;
                    }
                    break;
                }

                while (true)
                {
                    Thread.Sleep(10);

                    // Non-cancelable forms wait for any shown form to close, so they appear one at
                    // a time, while cancelable ones may open alongside others.
                    if (ProgressDisableCounter.Value <= 0 &&
                        (ProgressFormCounter.Value <= 0 ||
                        cancelable))
                    {
                        break;
                    }

                    if (work.CancellationPending) return;
                }
                // Counted before the form exists so other waiting workers are held back at once;
                // decremented in finally when the form thread ends.
                ProgressFormCounter.Up();
                try
                {
                    //不安定になるが、複数プログレスを出さないように。
                    var th = new Thread(() =>
                    {
                        var frm = new ProgressForm();
                        frm.ChangeToBorderlessStyle();
                        frm.Message = msg;
                        frm.BarStyle = argsInner.BarStyle;
                        frm.CancelButtonVisible = cancelable;
                        frm.TopMost = true;
                        frm.Show();
                        RefreshProgress();

                        // Copies Message (when set), BarStyle and Value from args into the form
                        // every 10 ms and pumps its messages, ending when ProgressInner cancels
                        // the work.
                        while (!work.CancellationPending)
                        {
                            Thread.Sleep(10);
                            if (argsInner.Message != null)
                            {
                                frm.Message = argsInner.Message;
                            }
                            frm.BarStyle = argsInner.BarStyle;
                            frm.Value = argsInner.Value;
                            Application.DoEvents();
                            cancellationPending = frm.CancellationPending;
                        }
                        frm.Close();

                        // sw includes the initial delay, so only progresses lasting over one
                        // second in total are logged.
                        if (sw.Elapsed > 1.Sec())
                        {
                            Ralvero.Common.Data.Log.Add("Progress",
                                $"END {sw.ElapsedMilliseconds}msec {msg}");
                        }
                    });
                    // WinForms forms need an STA thread; as a background thread, it does not keep
                    // the process alive.
                    th.SetApartmentState(ApartmentState.STA);
                    th.IsBackground = true;
                    th.SetName("Progress2");
                    th.Start();

                    while (th.IsAlive)
                    {
                        Thread.Sleep(10);
                        Application.DoEvents();
                    }
                }
                finally
                {
                    ProgressFormCounter.Down();
                }
            });
            return work;
        }
        /// <summary>
        /// Sets every open ProgressForm visible only while ProgressDisableCounter is zero or below,
        /// marshalling the change to the form's own thread with Invoke. Any exception raised during
        /// the loop is ignored.
        /// </summary>
        static void RefreshProgress()
        {
            ExceptionIgnore(() =>
            {
                foreach (Form frm in Application.OpenForms)
                {
                    if (!(frm is ProgressForm)) continue;
                    var visible = ProgressDisableCounter.Value <= 0;
                    if (frm.Visible != visible)
                    {
                        frm.Invoke(new Func<bool>(() => frm.Visible = visible));
                    }
                }
            });
        }
        #endregion
        #endregion
    }
}
