/*
 * Central logging and exception entry points for the library. The category, MethodBase and
 * MethodInfoLite overloads build a message with Log.CreateMessage and pass it to AddLog(string,
 * bool), which sends it to AddLogFunc when one is set and to Log.Add otherwise. The detail
 * overloads drop the message unless DetailLogEnabled is true, and each ThrowException overload
 * forwards to Ralvero.Common.Data.Err.Common.ThrowException.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.Err;
using System;
using Action = System.Action;
using System.Diagnostics.CodeAnalysis;
using System.Reflection;

namespace EvlaTix.VtDeviceLib {
    public static class App {
        public static void AddLog(string category, string msg, bool err = false) {
            // err goes by ref, so CreateMessage can change the error flag before it is forwarded.
            AddLog(Log.CreateMessage(category, msg, ref err), err);
        }
        public static void AddLog(MethodBase method, string msg, bool err = false) {
            AddLog(Log.CreateMessage(method, msg), err);
        }
        public static void AddLog(MethodInfoLite method, string msg, bool err = false) {
            AddLog(Log.CreateMessage(method, msg), err);
        }
        public static void AddLog(string msg, bool err = false) {
            if (AddLogFunc != null) {
                AddLogFunc(msg, err);
                return;
            }
            Log.Add(msg, err);
        }
        public static void AddDetailLog(string msg, bool err = false) {
            if (DetailLogEnabled.Not()) {
                return;
            }
            AddLog(msg, err);
        }
        public static void AddDetailLog(MethodInfoLite method, string msg, bool err = false) {
            if (DetailLogEnabled.Not()) {
                return;
            }
            AddLog(method, msg, err);
        }
        public static bool DetailLogEnabled { get; set; }

        /// <summary>
        /// When set, this callback receives every message in place of Log.Add; setting it back to
        /// null routes messages to Log.Add again.
        /// </summary>
        public static Action<string, bool>? AddLogFunc { get; set; }

        /// <summary>
        /// DoesNotReturn lets callers' flow analysis treat each of these calls as ending the code
        /// path.
        /// </summary>
        [DoesNotReturn]
        public static void ThrowException() {
            Ralvero.Common.Data.Err.Common.ThrowException();
        }
        [DoesNotReturn]
        public static void ThrowException(string msg) {
            Ralvero.Common.Data.Err.Common.ThrowException(msg);
        }
        [DoesNotReturn]
        public static void ThrowException(Exception ex, string msg = "") {
            Ralvero.Common.Data.Err.Common.ThrowException(ex, msg);
        }
        [DoesNotReturn]
        public static void ThrowException(string category, string msg) {
            Ralvero.Common.Data.Err.Common.ThrowException(category, msg);
        }
    }
}
