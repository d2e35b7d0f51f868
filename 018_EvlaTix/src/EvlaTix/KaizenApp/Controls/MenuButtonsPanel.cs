// A WPF control (the Kaizen steps put it into an ElementHost): written for this plug-in, in the namespace its
// callers name. It compiles (UseWPF) and does not run under Mono.
using System.Collections.Generic;
using System.Linq;
using System.Windows.Controls;

namespace EvlaTix.KMLib
{
    /// <summary>A row of buttons, one a menu item (its text and description), each running the item's action</summary>
    public class MenuButtonsPanel : UserControl
    {
        private readonly WrapPanel _panel = new WrapPanel();

        public MenuButtonsPanel()
        {
            Content = _panel;
        }

        public int ButtonCount => _panel.Children.Count;

        public void Init(List<MenuItem> menus, MenuCategory category, int buttonHeight, List<string> descriptions)
        {
            _panel.Children.Clear();
            foreach (var (menu, i) in menus.Select((x, i) => (x, i)))
            {
                var text = new TextBlock { Text = menu.Text + (i < descriptions.Count ? "\n" + descriptions[i] : ""), TextWrapping = System.Windows.TextWrapping.Wrap };
                var button = new Button { Content = text, Height = buttonHeight, Tag = category };
                button.Click += (s, e) => menu.Action?.Invoke();
                _panel.Children.Add(button);
            }
        }
    }
}
