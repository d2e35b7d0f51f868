/*
 * Windows process helpers built on taskkill, WMI Win32_Process queries and the user32
 * GetGuiResources call. They kill a process together with its children, look up a process's
 * executable path, find processes by file name, and count GDI and USER objects, returning 0 when
 * the handle cannot be read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Management;

namespace Ralvero.Common.Data;

public static class ProcessMixIn {
  /// <summary>
  /// processつきの子プロセスも含めてすべて殺す。
  /// </summary>
  public static void KillTree(this Process process) {
    var taskKillFile = Environment.SpecialFolder.System.Dir().GetFile("taskkill.exe");
    using var killProcess = new Process();
    killProcess.StartInfo.FileName = taskKillFile.FullName;
    // /T also ends child processes and /F forces termination; the wait is capped at five seconds
    // and the exit code is not checked.
    killProcess.StartInfo.Arguments = $"/PID {process.Id} /T /F";
    killProcess.StartInfo.CreateNoWindow = true;
    killProcess.StartInfo.UseShellExecute = false;
    killProcess.Start();
    killProcess.WaitForExit(5000);
  }

  /// <summary>
  /// 確実に終了させる。
  /// </summary>
  public static void DefinitelyKill(this Process process) {
    Skin.ExceptionIgnore(() => process.Kill());
    Skin.ExceptionIgnore(() => {
      // Kill and the WMI delete each run with errors ignored, so a failure in the first still lets
      // the second try.
      var mc = new ManagementObjectSearcher($"SELECT * FROM Win32_Process WHERE ProcessId={process.Id}");
      foreach (var mo in mc.Get().Cast<ManagementObject>()) {
        mo.Delete();
      }
    });
  }

  public static string GetExecutablePath(this Process process) {
    var ms = new ManagementObjectSearcher(
      $"SELECT * FROM Win32_Process WHERE ProcessId = {process.Id}");
    return ms.Get().Cast<ManagementBaseObject>().FirstOrDefault()?["ExecutablePath"]?.ToString() ?? "";
  }

  public static Process[] GetProcessesByFileName(string fileName, bool includesAdminProcess = false) {
    // By default the path must end with fileName, so "app.exe" matches "C:\x\app.exe"; the admin
    // variant matches Name exactly instead.
    var query = $"SELECT * FROM Win32_Process WHERE ExecutablePath LIKE '%{StringMixIn.Escape(fileName)}'";
    if (includesAdminProcess) {
      query = $"SELECT * FROM Win32_Process WHERE Name = '{StringMixIn.Escape(fileName)}'";
    }

    using var ms = new ManagementObjectSearcher(query);
    using var moc = ms.Get();
    var mos = moc.Cast<ManagementBaseObject>();
    var ls = new List<Process>();
    foreach (var mo in mos) {
      // Rows with a missing or unparsable ProcessId give -1 and are skipped.
      var pid = StringMixIn.ToInt(mo?["ProcessId"]?.ToString() ?? "", -1);
      if (pid != -1) {
        try {
          ls.Add(Process.GetProcessById(pid));
        } catch (ArgumentException) {
          // The process exited after the query; skip it.
        }
      }
    }

    return ls.ToArray();
  }

  public static int GdiObjectCount(this Process process) {
    try {
      // Flag 0 asks for the GDI object count, and 1 for the USER object count.
      return GetGuiResources(process.Handle, 0);
    } catch {
      return 0;
    }
  }

  public static int UserObjectCount(this Process process) {
    try {
      return GetGuiResources(process.Handle, 1);
    } catch {
      return 0;
    }
  }

  [DllImport("user32.dll", SetLastError = true)]
  private static extern int GetGuiResources(IntPtr hProcess, int uiFlags);
}
