using System;
using System.ComponentModel;
using System.Resources;
using Ralvero.Common;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib
{
    /// <summary>The library's own front: its string table, detailed log, and design-time check</summary>
    public static class App
    {
        /// <summary>The library's string table (Resources/KMLibResString.resx)</summary>
        public static ResString ResStr { get; } = new ResString(new ResourceManager("EvlaTix.KMLib.Resources.KMLibResString", typeof(App).Assembly));

        /// <summary>Writes the detailed log when DetailLogEnabled</summary>
        public static bool DetailLogEnabled { get; set; }

        /// <summary>The viewer's folder of temporary files (pictures opened from the screens)</summary>
        public static string TempDir => System.IO.Path.Combine(System.IO.Path.GetTempPath(), "KMV");

        /// <summary>The folder of the files the viewer ships beside its exe (templates): Resources</summary>
        public static string ExeResourcesPath => System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Resources");

        public static void ThrowException(string msg) => Ralvero.Common.Data.Err.Common.ThrowException(msg);

        /// <summary>The viewer's document folder (set by the viewer at its start)</summary>
        public static string DocPath { get; set; }

        /// <summary>The local copy of the server's files (the viewer's)</summary>
        public static FileCache Cache => FileCache.Default;

        public static void AddDetailLog(string msg)
        {
            if (DetailLogEnabled)
            {
                Log.Add(msg);
            }
        }

        /// <summary>The viewer's values of the applications (its config's AppValues)</summary>
        public static AppValuesConfig AppValues { get; set; } = new AppValuesConfig();

        public static void SetErr(Exception ex) => Ralvero.Common.Data.Err.Common.SetErr(ex);

        /// <summary>Shows an error message box (as Err.Common does)</summary>
        public static Ralvero.Common.UI.MsgBoxButtons ShowErrMsgBox(string msg, Ralvero.Common.UI.MsgBoxButtons buttons = Ralvero.Common.UI.MsgBoxButtons.OK) => Ralvero.Common.Data.Err.Common.ShowErrMsgBox(msg, buttons);

        /// <summary>The viewer's setting that shows the developers' functions</summary>
        public static bool DeveloperDebug => Plugin.PluginHost.Viewer?.Config?.DeveloperDebug ?? false;

        /// <summary>True while a form is opened by the Windows Forms designer</summary>
        public static bool IsDesignMode => LicenseManager.UsageMode == LicenseUsageMode.Designtime;
    }
}
