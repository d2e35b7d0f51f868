using Ralvero.Common.Data.Err;
using System;

namespace LoggerAdminFuncs
{
    /// <summary>
    /// Two extension methods this program calls that Ralvero.Common does not hold yet; declared in
    /// this namespace, they are found before any later copy in Ralvero.Common, and can go then.
    /// </summary>
    static class CommonMixIn
    {
        /// <summary>
        /// Splits at the first separator: ("a", "b,c") for "a,b,c"; the whole text and "" without one.
        /// </summary>
        public static (string, string) SplitTwo(this string text, char separator)
        {
            var i = text.IndexOf(separator);
            return i < 0 ? (text, "") : (text.Substring(0, i), text.Substring(i + 1));
        }

        /// <summary>
        /// Records the exception as the program's last error (and logs it).
        /// </summary>
        public static void SetErr(this Exception ex) => Common.SetErr(ex);
    }
}
