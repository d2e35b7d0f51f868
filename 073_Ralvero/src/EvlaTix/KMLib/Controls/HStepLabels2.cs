using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The steps of a wizard side by side (a WPF view, which its callers put into an ElementHost):
    /// one text a step, the current step (No, from 1) in bold on a highlight, steps past MaxNo dimmed
    /// </summary>
    public class HStepLabels2 : UserControl
    {
        readonly UniformGrid panel = new UniformGrid { Rows = 1 };
        List<string> names = new List<string>();
        int no = 1;
        int maxNo = 1;

        public HStepLabels2()
        {
            Content = panel;
        }

        public List<string> Names { get => names; set { names = value ?? new List<string>(); Draw(); } }
        public int No { get => no; set { no = value; Draw(); } }
        public int MaxNo { get => maxNo; set { maxNo = value; Draw(); } }

        void Draw()
        {
            panel.Children.Clear();
            for (var i = 0; i < names.Count; i++)
            {
                var step = i + 1;
                panel.Children.Add(new Border
                {
                    Margin = new Thickness(1),
                    Background = step == no ? Brushes.SteelBlue : Brushes.Transparent,
                    Child = new TextBlock
                    {
                        Text = $"{step}. {names[i]}",
                        FontWeight = step == no ? FontWeights.Bold : FontWeights.Normal,
                        Foreground = step > maxNo ? Brushes.Gray : step == no ? Brushes.White : Brushes.Black,
                        HorizontalAlignment = HorizontalAlignment.Center,
                        VerticalAlignment = VerticalAlignment.Center,
                    },
                });
            }
        }
    }
}
