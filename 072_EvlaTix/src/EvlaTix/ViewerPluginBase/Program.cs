using System;
using System.Reflection;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.ViewerPluginBase
{
    /// <summary>
    /// What the plug-ins use of the viewer (mostly through <c>using static</c>): the viewer itself,
    /// set by the viewer's plug-in manager before the plug-ins load, and the shared error, message
    /// and log functions.
    /// </summary>
    public static class Program
    {
        /// <summary>The viewer the plug-ins run in (EvlaTix.KMVL.Program.Viewer)</summary>
        public static IViewer Viewer => KMVL.Program.Viewer;

        /// <summary>The viewer's server client</summary>
        public static Ralvero.Valvario.KMC.WebService Service => Viewer?.Service as Ralvero.Valvario.KMC.WebService;

        /// <summary>True while a form is opened by the Windows Forms designer</summary>
        public static bool IsDesignMode => KMVL.Program.IsDesignMode;

        /// <summary>The program's name, the caption of the plug-ins' message boxes</summary>
        public static string Name => Application.ProductName;

        /// <summary>The message of the last error set</summary>
        public static string LastErrMsg => Ralvero.Common.Data.Err.Common.FullMsg;

        public static void ThrowException() => Ralvero.Common.Data.Err.Common.ThrowException();
        public static void ThrowException(string msg) => Ralvero.Common.Data.Err.Common.ThrowException(msg);
        public static void ThrowException(Exception ex, string msg = "") => Ralvero.Common.Data.Err.Common.ThrowException(ex, msg);
        public static void ThrowException(string category, string msg) => Ralvero.Common.Data.Err.Common.ThrowException(category, msg);
        public static void ThrowCancel() => Ralvero.Common.Data.Err.Common.ThrowCancel();

        /// <summary>Runs act behind the viewer's progress window showing msg</summary>
        public static void Progress(string msg, Ralvero.Common.Action act) => Skin.Progress(msg, act);

        /// <summary>Runs act on a worker thread</summary>
        public static void Async(System.Action act) => Skin.Async(() => act());

        /// <summary>Runs act between the log's START and END lines of msg</summary>
        public static void Log(string category, string msg, System.Action act) => Skin.Log(category, msg, () => act());

        public static void SetErr(Exception ex) => Ralvero.Common.Data.Err.Common.SetErr(ex);
        public static void SetErr(string msg) => Ralvero.Common.Data.Err.Common.SetErr(msg);
        public static void SetErr(string category, string msg) => Ralvero.Common.Data.Err.Common.SetErr(category, msg);

        public static MsgBoxButtons ShowErrMsgBox() => Ralvero.Common.Data.Err.Common.ShowErrMsgBox();
        public static MsgBoxButtons ShowErrMsgBox(Exception ex, MsgBoxButtons buttons = MsgBoxButtons.OK) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(ex, buttons);
        public static MsgBoxButtons ShowErrMsgBox(string msg, MsgBoxButtons buttons = MsgBoxButtons.OK) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(msg, buttons);

        /// <summary>Shows the error box later on the main window's thread; the caller goes on at once</summary>
        public static void ShowErrMsgBoxAsync(string msg)
        {
            var form = Viewer?.MainForm;
            if (form == null || form.IsDisposed || !form.IsHandleCreated)
            {
                ShowErrMsgBox(msg);
                return;
            }
            form.BeginInvoke((System.Action)(() => ShowErrMsgBox(msg)));
        }

        /// <summary>Writes the log; isDetail: the detailed log, when the viewer has it on</summary>
        public static void AddLog(string msg, bool isDetail = false)
        {
            if (isDetail) AddDetailLog(msg);
            else Ralvero.Common.Data.Log.Add(msg);
        }
        public static void AddLog(string category, string msg) => Ralvero.Common.Data.Log.Add(category, msg);
        public static void AddLog(string category, string msg, bool isDetail) => AddLog(category, msg);
        public static void AddLog(MethodBase method, string msg = "") => Ralvero.Common.Data.Log.Add(method, msg);
        public static void AddLog(MethodInfoLite method, string msg = "") => Ralvero.Common.Data.Log.Add(method, msg);
        public static void AddLog(MethodInfoLite method, string msg, bool err) => Ralvero.Common.Data.Log.Add(method, msg, err);

        /// <summary>Writes the detailed log when the viewer has it on (EvlaTix.KMLib.App)</summary>
        public static void AddDetailLog(string msg) => KMLib.App.AddDetailLog(msg);
        public static void AddDetailLog(MethodInfoLite method, string msg)
        {
            if (KMLib.App.DetailLogEnabled) AddLog(method, msg);
        }
    }
}
