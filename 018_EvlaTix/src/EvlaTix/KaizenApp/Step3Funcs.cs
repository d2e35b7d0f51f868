/*
 * Turns KaizenFunc entries into menu items and loads them into a button panel for one menu
 * category. InitButtons keeps only the functions that belong to the category and are enabled. It
 * then builds their items and description controls in the same order and passes both to the panel.
 */
using Ralvero.Common.Data;
using EvlaTix.KaizenApp.Enums;
using EvlaTix.KMLib;
using GalleVio;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using MenuItem = EvlaTix.KMLib.MenuItem;

namespace EvlaTix.KaizenApp {
  static class Step3Funcs {
    public static List<MenuItem> CreateMenuItems(KaizenStepSeq seq, List<KaizenFunc> funcList, MenuCategory category) {
      var mc = seq.CurrentMcs.First();
      // Falls back to major type 0 when the first machine is null, and that type picks the item
      // text.
      var mt = mc?.MajorType ?? 0;

      var ret = new List<MenuItem>();
      foreach (var func in funcList) {
        var ft = func.Type;
        // The click action captures both func and seq, so func.Action runs against the sequence
        // given here.
        ret.Add(
          new MenuItem(text: ft.Name(mt),
                       action: () => func.Action(seq),
                       icon: Properties.Resources.kaizen_arrow,
                       positionIndex: ft.OrderNo(),
                       category: category));
      }
      return ret;
    }

    public static void InitButtons(MenuButtonsPanel btnPanel, MenuCategory category, KaizenStepSeq seq, List<KaizenFunc> funcList) {
      var bHeight = 100;

      // The menus and descriptions are both built from this filtered list, which keeps them
      // index-aligned.
      var funcs = funcList.Where(x => x.Type.GetMenuCategory().Equals(category) && x.Type.IsEnabled()).ToList();
      var menus = CreateMenuItems(seq, funcs, category);

      var descriptions = funcs.Select(x => x.Type.GetTypeDescriptionCtrl()).ToList();

      (btnPanel.Margin) = new Thickness(10d, 0d, 10d, 0d);
      btnPanel.Init(menus, category, bHeight, descriptions);
    }
  }
}
