/*
 * Runs an object factory on a dedicated thread with a chosen apartment state and keeps that thread
 * alive afterwards, so later work can be handed to it through Invoke. Create stops any previous
 * worker, starts a new one and blocks, polling every millisecond, until the factory returns or the
 * thread ends. The worker loop sleeps, pumps Windows Forms messages when the state is STA, and
 * runs Work.DoActions until cancelled. Dispose cancels the worker and waits for it.
 */
using System;
using System.IO;
using System.Threading;

namespace Ralvero.Common.Data
{
    public class ComObjectCreater : IDisposable
    {
        public ApartmentState ApartmentState
        {
            get; set;
        } = ApartmentState.MTA;

        private AsyncWork? Work
        {
            get;set;
        }
        public void Create(Action createAction)
        {
            this.Create(() =>
            {
                createAction.Invoke();
                return (object?)null;
            });
        }
        public T Create<T>(Func<T> createFunc) where T : class
        {
            T? t = null;

            Log.Add(this.Method(), new { ApartmentState }.GetDump(), false);

            if (Work != null)
            {
                Work.Cancel();
                Work.Wait();
                Work= null;
            }

            bool created = false;
            Work = new AsyncWork();
            Work.StartNewThread(() =>
            {
                Thread.CurrentThread.SetName("ComObjCreater");
                t = createFunc.Invoke();
                created = true;
                while (!Work.CancellationPending)
                {
                    Thread.Sleep(1);

                    if (ApartmentState == ApartmentState.STA)
                    {
                        System.Windows.Forms.Application.DoEvents();
                    }

                    Work?.DoActions();
                }
            }, ApartmentState, true);

            // Returns as soon as the factory finishes. If the worker ends first, its stored error
            // is rethrown, or a bare Exception is thrown when there is none.
            do
            {
                Thread.Sleep(1);

                if(created)
                {
                    return t;
                }
            } while (Work.IsBusy);

            if (Work.Error != null)
            {
                throw Work.Error;
            }

            throw new Exception();
        }

        public void Dispose()
        {
            if (Work != null)
            {
                Work.Cancel();
                Work.Wait();
                Work = null;
            }
        }

        public void Invoke(Action action)
        {
            // Work is null before Create and after Dispose, so calling Invoke then throws
            // NullReferenceException.
            Work!.Invoke(action);
        }

        public TResult Invoke<TResult>(Func<TResult> action)
        {
            return Work!.Invoke(action);
        }
    }
}
