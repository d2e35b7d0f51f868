using System;
using System.Threading.Tasks;

namespace EvlaTix.RemoteCameraPlugin
{
    /// <summary>
    /// Runs the jobs handed to it one after another in the background; a job added while one runs
    /// replaces any job still waiting, so only the latest settings are analysed.
    /// </summary>
    internal class Throttle
    {
        private readonly object sync = new object();
        private Action waiting;
        private bool running;

        /// <summary>A job runs or waits</summary>
        public bool IsBusy { get { lock (sync) return running || waiting != null; } }

        public void Add(Action action)
        {
            lock (sync)
            {
                waiting = action;
                if (running) return;
                running = true;
            }
            Task.Run(() =>
            {
                while (true)
                {
                    Action next;
                    lock (sync)
                    {
                        next = waiting;
                        waiting = null;
                        if (next == null) { running = false; return; }
                    }
                    try { next(); } catch (Exception ex) { Ralvero.Common.Data.Log.Add(ex); }
                }
            });
        }
    }
}
