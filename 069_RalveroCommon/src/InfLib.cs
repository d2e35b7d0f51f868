using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace Ralvero.Common
{
    /// <summary>
    /// Facts about the running program: its entry assembly, main window and screen, and runtime.
    /// <see cref="InfLib"/> is the same thing under a second name.
    /// </summary>
    public abstract class ValdaTec
    {
        /// <summary>The program's exe assembly</summary>
        public static Assembly EntryAssembly => Assembly.GetEntryAssembly();

        /// <summary>The program's first open window, null before one is shown</summary>
        public static Form MainForm => Application.OpenForms.Count > 0 ? Application.OpenForms[0] : null;

        /// <summary>The screen holding the main window, else the primary screen</summary>
        public static Screen MainScreen => MainForm != null ? Screen.FromControl(MainForm) : Screen.PrimaryScreen;

        public static bool IsDotNetCore => RuntimeInformation.FrameworkDescription.StartsWith(".NET Core")
            || (RuntimeInformation.FrameworkDescription.StartsWith(".NET ") && !IsDotNetFwDescription);

        public static bool IsDotNetFw => !IsDotNetCore;

        private static bool IsDotNetFwDescription => RuntimeInformation.FrameworkDescription.StartsWith(".NET Framework")
            || RuntimeInformation.FrameworkDescription.StartsWith(".NET Native");
    }

    /// <summary>Second name of <see cref="ValdaTec"/></summary>
    public abstract class InfLib : ValdaTec
    {
    }
}
