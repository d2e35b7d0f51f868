/*
 * Registers the alternative machine search as a viewer plugin. It offers one menu item that opens
 * the search form, and it answers the viewer's request to open that form preset to a given
 * machine. Both are available only when the server reports accessible machines. The preset request
 * is also refused when this plugin's menu ID is in the viewer's disabled list.
 */
using EvlaTix.KMLib;using EvlaTix.ViewerPluginBase;
using Ralvero.Common;using Ralvero.Common.Data;

using System.Collections.Generic; // IList, List

namespace EvlaTix.AlternativeMachinerySearch
{
  public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
  {
    /// <summary>
    /// インスタンス初期化;
    /// </summary>
    public override bool Init()
    {
      return true; // 成功
    }
    /// <summary>
    /// インスタンス解放
    /// </summary>
    public override bool Term()
    {
      return true; // 成功
    }
    /// <summary>
    /// プラグイン名の取得
    /// </summary>
    public override string Name => GetType().GetAssemblyName();

    /// <summary>
        /// メニュー取得
        /// </summary>
    public override IList<MenuItem> GetMenuItems()
    {
      // Returning null adds no menu entry when no accessible machine exists.
      if (Program.Viewer.ServerInfo.AccessableMcExists.Not()) return null;

      return new List<MenuItem>()
      {
        new MenuItem(ResStr2(1), ShowForm, Properties.Resources.Menu, 5000d,
          MenuCategory.Setting, ResStr2(2), MenuId),
      };
    }

    public static Ralvero.Common.ResString ResStr { get; } =
      new Ralvero.Common.ResString(Resources.CommonResString.ResourceManager);


    /// <summary>
    /// Built from the assembly name; SearchAlternativeMcSupport checks this same value against the
    /// disabled list.
    /// </summary>
    public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "Menu";
    public void ShowForm() => MachinerySearchSeq.ShowForm();
    public override void ShowSearchAlternativeMcForm(string mcId) 
    {
      if (SearchAlternativeMcSupport.Not()) return;
      MachinerySearchSeq.ShowForm(mcId);
    }
    public override bool SearchAlternativeMcSupport => 
    Program.Viewer.ServerInfo.AccessableMcExists && 
    Program.Viewer.DisableAppMenuIds.Contains(MenuId).Not();
    /// <summary>
    /// Looks up strings keyed by this class's name and a number.
    /// </summary>
    private static string ResStr2(int no) => ResStr.Get(nameof(ViewerPlugin), no);
  }
}
