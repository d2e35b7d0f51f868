using System;
using System.Reflection;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC;

namespace EvlaTix.KMLL
{
    /// <summary>
    /// What the data logger's libraries and NC plug-ins use of the logger: the logger itself (set by the logger's
    /// start; a <see cref="NullLogger"/> until then), its server client, the string table and the shared error and
    /// log functions.
    /// </summary>
    public static class Program
    {
        /// <summary>The running logger</summary>
        public static ILogger Logger { get; set; } = new NullLogger();

        /// <summary>The logger's server client</summary>
        public static WebService Service => Logger.Service;

        /// <summary>The libraries' string table (Resources/CommonResString)</summary>
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.KMLL.Resources.CommonResString", typeof(Program).Assembly));

        public static void ThrowException(string msg) => Ralvero.Common.Data.Err.Common.ThrowException(msg);
        public static void ThrowException() => Ralvero.Common.Data.Err.Common.ThrowException("");

        public static void SetErr(Exception ex) => Ralvero.Common.Data.Err.Common.SetErr(ex);
        public static void SetErr(string msg) => Ralvero.Common.Data.Err.Common.SetErr(msg);
        public static void SetErr(string category, string msg) => Ralvero.Common.Data.Err.Common.SetErr($"{category} {msg}");

        /// <summary>Whether the designer runs the code (a control's runtime set-up is skipped then)</summary>
        public static bool IsDesignMode => System.ComponentModel.LicenseManager.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime;

        /// <summary>The logger's exe folder</summary>
        public static string ExePath => AppDomain.CurrentDomain.BaseDirectory.TrimEnd('\\', '/');

        /// <summary>Shows an error to the operator without waiting (logged as an error here: the logger's own window is not in the tree)</summary>
        public static void ShowErrMsgBoxAsync(string msg) => SetErr(msg);

        public static void AddLog(string msg) => Log.Add(msg);
        public static void AddLog(string msg, bool isShowSplashMessage = true, bool addDatetime = true) => Log.Add(msg);
        public static void AddLog(System.Reflection.MethodBase method, string msg, bool err = false) => Log.Add(method.Name, msg, err);
        public static void AddLog(string category, string msg, bool err = false) => Log.Add(category, msg, err);
        public static void AddLog(MethodInfoLite method, string msg, bool err = false) => Log.Add(method, msg, err);

        /// <summary>Writes the log when the logger's config has the detailed log on</summary>
        public static void AddDetailLog(string category, string msg)
        {
            if (Logger.Config?.DetailLog == true) Log.Add(category, msg);
        }
        public static void AddDetailLog(MethodInfoLite method, string msg)
        {
            if (Logger.Config?.DetailLog == true) Log.Add(method, msg);
        }
    }
}
