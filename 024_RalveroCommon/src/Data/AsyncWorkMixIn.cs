/*
 * Makes an AsyncWork directly awaitable by converting it to a Task and returning that task's
 * awaiter.
 */
using System.Runtime.CompilerServices;

namespace Ralvero.Common.Data
{
    /// <summary>AsyncWorkMixIn</summary>
    public static class AsyncWorkMixIn
    {
        /// <summary>GetAwaiter</summary>
        /// <param name="work">this</param>
        public static TaskAwaiter GetAwaiter(this AsyncWork work)
        {
            return work.ToTask().GetAwaiter();
        }
    }
}
