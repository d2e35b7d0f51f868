/*
 * Runs Windows Update from the UI for tablets and hands IoT devices to uwfmgr servicing.
 * WindowsUpdateForTablet runs WindowsUpdateTabletAction in the background behind a cancelable
 * progress dialog. Two static flags carry cancellation to the worker and success back to the
 * caller. A restart prompt follows when WindowsUpdater reports that one is needed.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using WindowsUpdateLib;

namespace LoggerAdminFuncs
{
    public static class WindowsUpdateSeq
    {
        /// <summary>
        /// This is copied from the dialog's cancel state and checked by the worker between update
        /// steps, so a cancel takes effect only at the next step boundary.
        /// </summary>
        private static bool CancelPending { get; set; } = false;
        private static bool UpdateComplete { get; set; } = false;

        private static void WindowsRestart()
        {
            var startInfo = new ProcessStartInfo();
            var cmdFileName = (Environment.Is64BitOperatingSystem && !Environment.Is64BitProcess) ? @"C:\Windows\sysnative\cmd.exe" : @"C:\Windows\system32\cmd.exe";
            if (!File.Exists(cmdFileName)) cmdFileName = "cmd.exe"; // no Windows folder (Mono): cmd.exe from the PATH
            startInfo.FileName = cmdFileName;
            // The /r /t 0 switches restart at once, with no countdown.
            startInfo.Arguments = "/c shutdown /r /t 0";

            var process = new Process();
            process.StartInfo = startInfo;
            process.Start();
        }
        public static void WindowsUpdateForIotDevice()
        {
            var startInfo = new ProcessStartInfo();
            var cmdFileName = (Environment.Is64BitOperatingSystem && Environment.Is64BitProcess.Not()) ? @"C:\Windows\sysnative\cmd.exe" : @"C:\Windows\system32\cmd.exe";
            if (!File.Exists(cmdFileName)) cmdFileName = "cmd.exe"; // no Windows folder (Mono): cmd.exe from the PATH

            startInfo.FileName = cmdFileName;
            // RunAs asks the shell for an elevated start.
            startInfo.Verb = "RunAs";
            // The & runs the filter restart after the servicing command, whether or not that
            // command succeeded.
            startInfo.Arguments = "/c uwfmgr.exe servicing enable & uwfmgr.exe filter restart";

            var process = new Process();
            process.StartInfo = startInfo;
            process.Start();
        }
        public static void WindowsUpdateForTablet()
        {
            // Both flags and the updater's restart flag are reset, so a previous run cannot decide
            // the outcome of this one.
            CancelPending = false;
            UpdateComplete = false;
            WindowsUpdater.IsNeedRestart = false;
            var act = new AsyncWork();
            act.Start(WindowsUpdateTabletAction);

            Skin.CancelableProgress(ResStr(1), can =>
            {
                while (true)
                {
                    try
                    {
                        CancelPending = can.CancellationPending;
                        if (can.CancellationPending)
                        {
                            CancelPending = can.CancellationPending;
                            break;
                        }
                        // The dialog also closes when the worker finishes on its own, including
                        // when it returns early.
                        if (act.IsBusy.Not())
                        {
                            break;
                        }
                    }
                    finally
                    {
                        Thread.Sleep(1);
                    }
                }
            });
            // After a cancel the method returns at once, without waiting for the worker to stop.
            if (CancelPending) return;
            if (UpdateComplete.Not()) return;

            if (WindowsUpdater.IsNeedRestart)
            {
                if (MsgBox.ShowTopMost(ResStr(2), ResStr(3), MsgBoxButtons.OKCancel).IsNotOk()) return;
                WindowsRestart();
            }
            else
            {
                MsgBox.ShowTopMost(ResStr(4));
            }

        }
        private static void WindowsUpdateTabletAction()
        {
            // This stops only when CheckUpdated is false and UpdateCount is zero or less. Either a
            // true check or a positive count goes on to the download.
            if (WindowsUpdater.CheckUpdated().Not() && WindowsUpdater.UpdateCount <= 0)
            {
                if (CancelPending.Not())
                {
                    MsgBox.ShowTopMost(ResStr(5), ResStr(6), MsgBoxButtons.Critical);
                }
                return;
            }
            if (CancelPending) return;
            WindowsUpdater.Download();

            if (CancelPending) return;
            WindowsUpdater.CheckInstall();

            if (CancelPending) return;
            WindowsUpdater.Install();
            // This is set only when every step has run without a cancel, and only then can the
            // caller offer the restart.
            UpdateComplete = true;
        }
        private static string ResStr(int no)
        {
            return Program.ResStr.Get("WindowsUpdateSeq", no);
        }
    }
}
