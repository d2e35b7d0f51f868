/*
 * Runs the file named by the SetUwf argument through cmd /c and blocks until it exits, logging the
 * exit code; an empty or nonexistent path is only logged.
 */
using Ralvero.Common.Data;
using System;
using System.Diagnostics;
using System.IO;

namespace LoggerAdminFuncs
{
    static class UwfMng
    {
        public static void SetUwf(CommandLineArgs argsObj)
        {
            Program.AddLog(Current.Method, "Start");

            var executeFileName = argsObj.ValueOrDefault("SetUwf", "");

            if (executeFileName.IsNullOrEmpty() || (File.Exists(executeFileName).Not()))
            {
                Program.AddLog(Current.Method, "param err param=" + executeFileName);
                return;
            }

            // Sysnative lets a 32-bit process on 64-bit Windows start the 64-bit cmd.exe, because
            // system32 is redirected for such a process.
            var cmdFileName = (Environment.Is64BitOperatingSystem && Environment.Is64BitProcess.Not()) ? @"C:\Windows\sysnative\cmd.exe" : @"C:\Windows\system32\cmd.exe";
            if (!File.Exists(cmdFileName)) cmdFileName = "cmd.exe"; // no Windows folder (Mono): cmd.exe from the PATH
            var p = new Process();
            p.StartInfo.FileName = cmdFileName;
            // The doubled quotes are still there after cmd strips the outer pair, so a path with
            // spaces reaches cmd as one quoted name.
            p.StartInfo.Arguments = $"/c \"\"{executeFileName}\"\"";
            p.Start();
            p.WaitForExit();
            Program.AddLog(Current.Method, $"End ExitCode={p.ExitCode}");
            p.Dispose();
        }
    }
}
