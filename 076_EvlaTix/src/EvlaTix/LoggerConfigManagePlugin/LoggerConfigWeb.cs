/*
 * Opens the logger configuration web view for a machine. SelectAndShow lets the user pick a
 * machine, and Show(mcId) refuses machines not of the user's own company; both open view mode with
 * an empty device ID. The full overload fetches URL bases and passes them, together with login ID,
 * key and service, to the WebView2 window.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KomMicsWebView2;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.LoggerConfigManagePlugin
{
  /// <summary>
  /// ロガー管理画面を表示する
  /// </summary>
  public static class LoggerConfigWeb
  {
    internal static void SelectAndShow()
    {
      var mc = Program.Viewer.GetMachineInfos(true)
        .SelectItem(Program.Viewer.MainForm, null, true, _ => true);
      if (mc == null)
      {
        // A null result means the picker was cancelled.
        return;
      }

      Show(mc.McId, LoggerSettingMode.View, "");
    }

    internal static void Show(string mcId)
    {
      if (!Program.Viewer.GetMachineInfo(mcId).IsMyCompany)
      {
        Program.ShowErrMsgBox(ResStr(1), MsgBoxButtons.OK);
        return;
      }
      Show(mcId, LoggerSettingMode.View, "");
    }

    internal static void Show(
      string mcId,
      LoggerSettingMode mode,
      string deviceId,
      MachineMajorType? majorType = null)
    {

      // URL bases are fetched from the service again on every call.
      var urlBaseList = Program.Viewer.Service.GetLoggerConfigUrlBase();
      var webView = new KomMicsWebView2.LoggerConfigWeb(
        mcId,
        mode,
        deviceId,
        urlBaseList,
        Program.Viewer.LoginId,
        Program.Viewer.Service.LoginKey,
        Program.Viewer.Service,
        majorType);
      webView.Show();
    }

    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(LoggerConfigWeb), no);
  }
}
