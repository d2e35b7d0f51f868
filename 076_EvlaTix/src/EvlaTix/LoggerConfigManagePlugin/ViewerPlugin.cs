/*
 * Plugin entry point that adds the logger menus to the viewer. It offers edge device
 * initialization and no-logger initialization menus, and also logger management when accessible
 * machines exist; each menu starts a new sequence or web view. LoggerConfigManageSupport tells the
 * host whether the management menu ID is disabled. Init and Term do no work.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.LoggerConfigManagePlugin.Properties;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.LoggerConfigManagePlugin
{
  public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
  {
    /// <summary>
    /// このプラグインで使うリソース文字列
    /// </summary>
    public static ResString ResStr { get; } =
      new ResString(LoggerConfigManagePlugin.Resources.CommonResString.ResourceManager);
    /// <summary>
    /// プラグイン名(インターフェイス実装)
    /// </summary>
    public override string Name => this.GetType().GetAssemblyName();

    /// <summary>
    /// ロガー管理メニューID
    /// </summary>
    public string LoggerConfigMenuId => $"{this.Name}LoggerConfig_Menu";

    /// <summary>
    /// ロガー初期化IDメニューID
    /// </summary>
    public static string NoLoggerInitMenuId =>
      typeof(ViewerPlugin).GetAssemblyName() + "NoLoggerInit_Menu";

    /// <summary>
    /// ロガー管理を使えるか、取得する
    /// </summary>
    public override bool LoggerConfigManageSupport
    {
      get
      {
        // Support is off exactly when the host lists this menu ID as disabled; the ID is the
        // assembly name followed by a fixed suffix.
        return !Program.Viewer.DisableAppMenuIds.Contains(LoggerConfigMenuId);
      }
    }

    /// <summary>
    /// メニュー(インターフェイス実装)
    /// </summary>
    /// <returns></returns>
    public override IList<MenuItem> GetMenuItems()
    {
      // Both initialization menus are always offered, and each menu ID is prefixed with the
      // assembly name.
      var ret = new List<MenuItem> {
        new MenuItem(
          ResStr2(1),
          ShowEdgeDeviceInitialize, Properties.Resources.EdgeDeviceInit_Menu, 71,
          MenuCategory.DataAnalyze,
          ResStr2(4), this.Name+ "EdgeDeviceInit_Menu"),
        new MenuItem(
          ResStr2(5),
          ShowNoLoggerInitialize, Properties.Resources.NoLoggerInit_Menu, 72,
          MenuCategory.DataAnalyze,
          ResStr2(6), NoLoggerInitMenuId)
      };
      // The management menu is added only when the server reports accessible machines.
      if (Program.Viewer.ServerInfo.AccessableMcExists)
      {
        ret.Add(
        new MenuItem(
          ResStr2(2),
          ShowLoggerConfigManage, Properties.Resources.LoggerConfig_Menu, 70,
          MenuCategory.DataAnalyze,
          ResStr2(3), LoggerConfigMenuId)
      );
      }
      return ret;
    }

    /// <summary>
    /// 初期化処理(インターフェイス実装)
    /// </summary>
    /// <returns></returns>
    public override bool Init()
    {
      // There is no setup, so this always reports success.
      return true;
    }

    /// <summary>
    /// ロガー管理メニューを表示する
    /// </summary>
    private void ShowLoggerConfigManage()
    {
      LoggerConfigWeb.SelectAndShow();
    }

    private void ShowEdgeDeviceInitialize()
    {
      // A new sequence on each click keeps state from an earlier run out of the wizard.
      new EdgeDeviceInitializeSeq().Show();
    }

    public override void ShowLoggerConfigManage(string mcId)
    {
      // This path checks that the machine belongs to the user's company before opening.
      LoggerConfigWeb.Show(mcId);
    }

    private void ShowNoLoggerInitialize()
    {
      new NoLoggerInits.NoLoggerInitSeq().Show();
    }

    /// <summary>
    /// Strings are keyed by this class's name, separate from the other classes' entries in the same
    /// resource set.
    /// </summary>
    private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
    /// <summary>
    /// 終了処理(インターフェイス実装)
    /// </summary>
    /// <returns></returns>
    public override bool Term()
    {
      // There is no cleanup, so this always reports success.
      return true;
    }
  }
}
