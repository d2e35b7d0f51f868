/*
 * Wraps Dispatcher calls so code can run a delegate on a dispatcher's thread, either blocking
 * until it finishes or only queueing it, with an optional priority and an optional typed result.
 * InvokeRequired compares the dispatcher's thread with Data.Current.Thread, and the IfRequired
 * variants use that test to run the delegate inline when already on that thread and to marshal it
 * otherwise.
 */
using System;
using System.Threading;
using System.Windows;
using System.Windows.Threading;
using Ralvero.Common.Data;

namespace Ralvero.Common.Wpf
{
    public static class DispatcherMixIn
    {              
        public static void Invoke(this Dispatcher dispatcher, Action method)
        {
            dispatcher.Invoke(method);
        }
        public static void Invoke(this Dispatcher dispatcher, DispatcherPriority priority, Action method)
        {
            dispatcher.Invoke(priority, method);
        }
        public static TResult Invoke<TResult>(this Dispatcher dispatcher, Func<TResult> method)
        {
            return (TResult)dispatcher.Invoke(method);
        }
        public static TResult Invoke<TResult>(this Dispatcher dispatcher, DispatcherPriority priority, Func<TResult> method)
        {
            return (TResult)dispatcher.Invoke(priority, method);
        }
        /// <summary>
        /// Same work as Invoke&lt;TResult&gt;; GetImeOn and ThreadsafeWindow call it under this
        /// name.
        /// </summary>
        public static TResult InvokeAndCast<TResult>(this Dispatcher dispatcher, Func<TResult> method)
        {
            return Invoke(dispatcher, method);
        }
        public static TResult InvokeAndCast<TResult>(this Dispatcher dispatcher, DispatcherPriority priority, Func<TResult> method)
        {
            return Invoke(dispatcher, priority, method);
        }
        /// <summary>
        /// Returns as soon as the delegate is queued, before it runs.
        /// </summary>
        public static void BeginInvoke(this Dispatcher dispatcher, Action method)
        {
            dispatcher.BeginInvoke(method);
        }
        public static void BeginInvoke(this Dispatcher dispatcher, DispatcherPriority priority, Action method)
        {
            dispatcher.BeginInvoke(priority, method);
        }
        /// <summary>
        /// The function's result is dropped here, so the caller never sees it.
        /// </summary>
        public static void BeginInvoke<TResult>(this Dispatcher dispatcher, Func<TResult> method)
        {
            dispatcher.BeginInvoke(method);
        }

        /// <summary>
        /// True when the dispatcher belongs to a thread other than the one given by
        /// Data.Current.Thread.
        /// </summary>
        public static bool InvokeRequired(this Dispatcher dispatcher)
        {
            return dispatcher.Thread != Data.Current.Thread ? true : false;
        }
        /// <summary>
        /// The two branches differ in timing: on the dispatcher's own thread the delegate has run
        /// before this returns, from any other thread it has only been queued.
        /// </summary>
        public static void BeginInvokeIfRequired(this Dispatcher dispatcher, Action method)
        {
            if (InvokeRequired(dispatcher))
            {
                dispatcher.BeginInvoke(method);
            }
            else
            {
                method.Invoke();
            }
        }

        /// <summary>
        /// Synchronous in both branches, so the delegate has finished when this returns.
        /// </summary>
        public static void InvokeIfRequired(this Dispatcher dispatcher, Action method)
        {
            if (InvokeRequired(dispatcher))
            {
                dispatcher.Invoke(method);
            }
            else
            {
                method.Invoke();
            }
        }

        /// <summary>
        /// The function's value is returned from whichever thread ran it, and an exception it
        /// throws reaches the caller in both branches.
        /// </summary>
        public static TResult InvokeIfRequired<TResult>(this Dispatcher dispatcher, Func<TResult> method)
        {
            if (InvokeRequired(dispatcher))
            {
                return dispatcher.Invoke(method);
            }
            else
            {
                return method.Invoke();
            }
        }
    }
}
