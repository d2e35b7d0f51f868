/*
 * Adds a context menu entry that mirrors a WPF button and clicks it when chosen. The entry is
 * built at once, but its caption, icon, enabled state and visibility are copied from the button on
 * each Loaded event of the menu, so it reflects the button's state at that moment.
 */
using System.Windows;
using System.Windows.Controls;
using MaterialDesignThemes.Wpf;

namespace Ralvero.Common.Wpf
{
    public static class ContextMenuMixIn
    {
        public static void AddBind(this ContextMenu menu, Button btn)
        {
            Label label = new();
            IconMixIn.SetIconMargin(label, new(4, 0, 4, 0));
            IconMixIn.SetIconSize(label, 24); 
            MenuItem menuItem = new()
            {
                Header = label,
                FontSize = 16,
                Height = 40
            };

            // Choosing the entry forwards the click to the button through PerformClick.
            menuItem.Click += (_, _) => { btn.PerformClick(); };
            menu.Items.Add(menuItem);
            menu.Loaded += (_, _) =>
            {
                // FindResource throws if the InfIconLabel style cannot be found.
                label.Style = menu.FindResource("InfIconLabel") as Style;
                label.Content = btn.Content;
                PackIconKind icon = IconMixIn.GetIcon(btn);
                IconMixIn.SetIcon(label, icon);
                // Enabled state and visibility are copied here, so later changes show only after
                // the next Loaded event.
                menuItem.IsEnabled = btn.IsEnabled;
                menuItem.SetVisible(btn.IsVisible);
            };
        }
    }
}
