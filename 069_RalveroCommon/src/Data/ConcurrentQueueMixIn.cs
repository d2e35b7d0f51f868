/*
 * Trims a concurrent queue from its front by dequeuing the oldest items until no more than the
 * given count remain.
 */
using System.Collections.Concurrent;

namespace Ralvero.Common.Data
{
    public static class ConcurrentQueueMixIn
    {
        public static void RemoveUnderCount<T>(this ConcurrentQueue<T> q, int count)
        {
            if (q.IsNullOrEmpty()) return;
            count = count.ToOver(0);

            while (q.Count > count)
            {
                q.TryDequeue(out T result);
            }
        }
    }
}
