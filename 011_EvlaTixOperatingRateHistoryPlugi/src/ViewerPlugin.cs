/*
 * Plugin entry point. It holds the shared resource strings and offers a single menu item that
 * opens a SearchForm as a child form of the viewer. Init and Term do nothing and report success.
 */
using System.Collections.Generic;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.OperatingRateHistoryPlugin.Forms;
using Ralvero.Common.UI;
using EvlaTix.OperatingRateHistoryPlugin.Properties;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.OperatingRateHistoryPlugin
{
  public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
  {
    public static ResString ResStr { get; } = new ResString(Resources.CommonResString.ResourceManager);

    public override bool Init()
    {
      return true;
    }

    public override bool Term()
    {
      return true;
    }
    public override string Name => GetType().GetAssemblyName();

    public override IList<MenuItem> GetMenuItems()
    {
      // When no accessible machine exists, no menu items are offered and the method returns null.
      if( Program.Viewer.ServerInfo.AccessableMcExists.Not() )
      {
        return null;
      }
      return new List<MenuItem>
      {
        new MenuItem(ResStr2(1), ShowForm, Properties.Resources.MenuIcon, 5000, MenuCategory.KxAnalysis, ResStr2(2), MenuId, SearchForm.GetFormFunc())
      };
    }

    /// <summary>
    /// The id combines the assembly name with the suffix "MenuIcon".
    /// </summary>
    public static string MenuId => typeof(ViewerPlugin).GetAssemblyName() + "MenuIcon";

    public void ShowForm()
    {
      Program.Viewer.AddChildForm(new SearchForm(null));
    }

    private static string ResStr2(int no)
    {
      return ResStr.Get(nameof(ViewerPlugin), no);
    }
  }
}
