using System;
using System.Reflection;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Plugin;

namespace EvlaTix.KMVL
{
    /// <summary>The library's front: the viewer it works for, its string table, errors and log</summary>
    public static class Program
    {
        /// <summary>The viewer; set by the viewer's plug-in manager before the plug-ins load (the same as PluginHost.Viewer)</summary>
        public static IViewer Viewer
        {
            get => PluginHost.Viewer;
            set => PluginHost.Viewer = value;
        }

        /// <summary>The library's string table (Resources/CommonResString.resx)</summary>
        public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

        /// <summary>True while a form is opened by the Windows Forms designer</summary>
        public static bool IsDesignMode => Viewer?.IsDesignMode ?? App.IsDesignMode;

        public static void ThrowException() => Ralvero.Common.Data.Err.Common.ThrowException();
        public static void ThrowException(string msg) => Ralvero.Common.Data.Err.Common.ThrowException(msg);
        public static void ThrowException(Exception ex, string msg = "") => Ralvero.Common.Data.Err.Common.ThrowException(ex, msg);

        public static MsgBoxButtons ShowErrMsgBox(Exception ex, MsgBoxButtons buttons = MsgBoxButtons.OK) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(ex, buttons);
        public static MsgBoxButtons ShowErrMsgBox(string msg, MsgBoxButtons buttons = MsgBoxButtons.OK) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(msg, buttons);

        public static void AddLog(string category, string msg, bool err = false) => Log.Add(category, msg, err);
        public static void AddLog(MethodInfoLite method, string msg, bool err = false) => Log.Add(method, msg, err);
    }
}
