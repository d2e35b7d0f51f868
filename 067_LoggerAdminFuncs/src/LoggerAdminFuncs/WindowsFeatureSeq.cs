/*
 * Turns a Windows optional feature on or off by running dism through cmd, and blocks until the run
 * is over. Function starts the process, a background watcher and asynchronous output reading. The
 * output handler marks the run finished once the collected output contains CompleteStr. When that
 * happens or the process exits, the watcher kills the process and clears WorkActive, which
 * releases Function's wait loop; it also clears WorkActive on any exception. The state lives in
 * instance properties shared by Function, the watcher thread and the output callback.
 */
using Ralvero.Common.Data;
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;

namespace LoggerAdminFuncs
{
    public class WindowsFeatureSeq
    {
        /// <summary>
        /// Seeing this text anywhere in the collected output marks the run finished, even while the
        /// process is still alive.
        /// </summary>
        private const string CompleteStr = @"=100.0%=";

        private string ProcessOutput { get; set; } = "";
        private bool ProcessFinished { get; set; } = false;
        private Process CurrentProcess { get; set; } = null;
        private bool WorkActive { get; set; } = false;

        public void Function(bool enabled, string featureName)
        {
            var key = enabled ? "/Enable-Feature" : "/Disable-Feature";
            ProcessFinished = false;
            var p = CurrentProcess = new Process();
            var cmdFileName = (Environment.Is64BitOperatingSystem && Environment.Is64BitProcess.Not()) ? @"C:\Windows\sysnative\cmd.exe" : @"C:\Windows\system32\cmd.exe";
            if (!File.Exists(cmdFileName)) cmdFileName = "cmd.exe"; // no Windows folder (Mono): cmd.exe from the PATH

            p.StartInfo.FileName = cmdFileName;
            p.StartInfo.CreateNoWindow = false;
            p.StartInfo.UseShellExecute = false;
            p.StartInfo.RedirectStandardInput = false;
            p.StartInfo.RedirectStandardOutput = true;

            p.StartInfo.Arguments = $@"/c dism /online {key} /FeatureName:{featureName}";

            ProcessOutput = "";

            Program.AddLog("WindowsFeatureSeq", $@"{featureName} Start");
            p.Start();
            // This is set before the watcher starts, so the wait loop below cannot exit before the
            // watcher has run.
            WorkActive = true;
            AsyncWork.StartNow(new Ralvero.Common.Action(ProcessWatchWork));

            // Reading begins only after Start, which BeginOutputReadLine needs. Lines then arrive
            // on another thread through Process_OutputDataReceived.
            p.OutputDataReceived += Process_OutputDataReceived;
            p.BeginOutputReadLine();

            // This polls until ProcessWatchWork clears WorkActive, after killing the process or
            // catching an error.
            while (WorkActive)
            {
                Thread.Sleep(1);
            }
            p.Dispose();
            Program.AddLog("WindowsFeatureSeq", $@"{featureName} End");
        }
        private void ProcessWatchWork()
        {
            WorkActive = true;

            while (true)
            {
                try
                {
                    // The watcher keeps waiting while the process runs and the completion text has
                    // not been seen. The continue still runs the finally sleep.
                    if (CurrentProcess == null || (ProcessFinished == false && CurrentProcess.HasExited.Not()))
                    {
                        continue;
                    }
                    var p = CurrentProcess;
                    p.Kill();
                    p.CloseMainWindow();
                    CurrentProcess = null;

                    Program.AddLog("WindowsFeatureSeq", $"Process Kill");
                    Console.WriteLine("Process Kill");
                    break;
                }
                catch (Exception e)
                {
                    Program.AddLog("WindowsFeatureSeq", $"ProcessWatchWorkErr {e.Message}");
                    Console.WriteLine("ProcessWatchWorkErr " + e.Message);
                    break;
                }
                finally
                {
                    Thread.Sleep(1);
                }
            }
            WorkActive = false;
        }


        private void Process_OutputDataReceived(object sender, DataReceivedEventArgs e)
        {
            // A null line is the end-of-stream signal that comes after the process closes its
            // output.
            if (e.Data == null)
            {
                return;
            }
            var line = e.Data;

            Console.WriteLine(line);

            Program.AddLog("WindowsFeatureSeq", "OutputDataReceived = " + line);
            ProcessOutput += line + "\r\n";

            if (ProcessOutput.Contains(CompleteStr))
            {
                ProcessFinished = true;
            }

        }
    }
}
