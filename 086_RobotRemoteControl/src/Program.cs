/*
 * Starts the WinForms app by reading key=value arguments to set the UI language and building the
 * main form. It then checks the machine number and allows one instance per number before running
 * the form, showing any exception in an error box.
 */
using System;
using System.Linq;
using System.Threading;
using System.Windows.Forms;

namespace RobotRemoteControl
{
    static class Program
    {
        /// <summary>
        /// アプリケーションのメイン エントリ ポイントです。
        /// </summary>
        [STAThread]
        static void Main()
        {
            try
            {
                Application.EnableVisualStyles();
                Application.SetCompatibleTextRenderingDefault(false);

                //コマンドライン引数取得
                var args = Environment.GetCommandLineArgs()
                                      .Select(arg => arg.Split('=')).Where(s => s.Length == 2)
                                      .GroupBy(v => v[0].ToLower())
                                      .ToDictionary(g => g.Key, g => g.Last()[1]);
                // Arguments are split on '=', and only those with exactly one '=' are kept. Keys
                // are lowercased, and the last value wins for a repeated key, so "-LANG=ja
                // -lang=en" gives en. Any value but "ja" selects English.
                if (args.ContainsKey("-lang"))
                {
                    //言語指定 en, ja
                    if (args["-lang"] == "ja")
                    {
                        Thread.CurrentThread.CurrentUICulture = new System.Globalization.CultureInfo("ja");
                        Common.Language = "ja";
                    }
                    else
                    {
                        Thread.CurrentThread.CurrentUICulture = new System.Globalization.CultureInfo("en");
                        Common.Language = "en";
                    }
                }

                FormMain mainform = new FormMain();
                // Valid machine numbers are 1 to 4 inclusive; any other number exits here, before
                // the instance check.
                if ((Common.ExecuteNum < 1) || (4 < Common.ExecuteNum))
                {
                    MessageBox.Show($"illegal machine No.{Common.ExecuteNum}",
                                    "Error",
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error);
                    return;
                }

                // 2重起動禁止
                string mutexName = $"RobotRemoteControl{Common.ExecuteNum}";
                // The name includes the machine number, so different numbers can run side by side.
                var c = new Mutex(true, mutexName, out bool createNew);
                // Mono's named mutexes are per process: a lock on a file does the check between processes.
                var lockFile = new System.IO.FileStream(System.IO.Path.Combine(System.IO.Path.GetTempPath(), mutexName + ".lock"), System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.ReadWrite, System.IO.FileShare.ReadWrite);
                // Locking the first byte fails with an IOException while another process holds it,
                // which also marks this instance as a duplicate.
                try { lockFile.Lock(0, 1); } catch (System.IO.IOException) { createNew = false; }
                if (!createNew)
                {
                    MessageBox.Show(RobotRemoteControl.Properties.Resources.msgAlreadyRunning,
                                    RobotRemoteControl.Properties.Resources.Warning,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Warning);
                    c.Close();
                    c = null;
                    return;
                }
                Application.Run(mainform);
                // Keeps the lock file reachable until the form closes, so the collector cannot
                // finalize it and drop the lock early.
                GC.KeepAlive(lockFile);
                // Release happens only after the message loop ends, because the mutex was taken
                // with initial ownership.
                c.ReleaseMutex();
                c.Close();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString(),
                                "Error",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error);
            }
        }
    }
}
