/*
 * Shows every Andon machine except the selected one as a vertical stack of McView rows, animating
 * rows in and out instead of rebuilding them. Draw reuses existing children and adds hidden ones
 * only when the machine count grows. StartVisibleAnime animates each row's height and opacity
 * together. Andon must be set before Draw is called.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;
using Ralvero.Common.Data;
using Ralvero.Common.Wpf;

namespace EvlaTix.AndonPlugin.Controls {
    /// <summary>
    /// McListViewWpf.xaml の相互作用ロジック
    /// </summary>
    public partial class McListViewWpf : UserControl {
        internal Andon Andon { get; set; }

        public McListViewWpf() {
            InitializeComponent();
            if (ViewerPluginBase.Program.IsDesignMode) {
                return;
            }
            Background = KMLib.Controls.Gui.BackColor.ToSolidColorBrush();
        }

        public void Draw() {
            // Pairs each machine with its 1-based position and with whether its McId matches the
            // selected machine's McId.
            var mcs = Andon.Mcs.Select((x, index) => (index: index + 1, mc: x, selected: x.Info.McId == Andon.SelectedMc.Info.McId)).ToList();
            while (mcViewPanel.Children.Count < mcs.Count) {
                // New rows start collapsed at height 0 and opacity 0, so they appear through the
                // animation. Rows are never removed; surplus rows are only collapsed.
                var mcView = new McView {
                    Andon = Andon,
                    Height = 0,
                    Opacity = 0,
                };
                DockPanel.SetDock(mcView, Dock.Top);
                mcViewPanel.Children.Add(mcView);
            }
            mcViewPanel.Children.Cast<McView>().ToList().ForEach((index, mcView) => {
                // ValueOrDefault gives a default tuple with a null mc for rows past the machine
                // count, so with 5 rows and 4 machines the fifth row is hidden.
                var info = mcs.ValueOrDefault(index);
                if (info.mc == null) {
                    StartVisibleAnime(mcView, false);
                } else {
                    mcView.Draw(info.index, info.mc, null);
                    // The selected machine's row is hidden and every other machine's row is shown.
                    StartVisibleAnime(mcView, !info.selected);
                }
            });            
        }
        private void StartVisibleAnime(McView mcView, bool visible) {
            // The duration scales with the opacity still to cover. A row at opacity 0.25 that is
            // being shown takes 400 × 0.75 = 300 ms, so an interrupted animation does not start
            // again at full length.
            var duration = TimeSpan.FromMilliseconds(400 * Math.Abs((visible ? 1 : 0) - mcView.Opacity));
            var sb = new Storyboard();
            {
                var anime = new DoubleAnimation();
                Storyboard.SetTarget(anime, mcView);
                Storyboard.SetTargetProperty(anime, new PropertyPath(HeightProperty));
                anime.To = 0;
                if (visible) {
                    // A shown row grows to 83 when ProductionVisible is true and to 68 otherwise.
                    // A hidden row shrinks to 0.
                    anime.To = mcView.ProductionVisible ? 83 : 68;
                }
                anime.Duration = duration;
                sb.Children.Add(anime);
            }
            {
                var anime = new DoubleAnimation();
                Storyboard.SetTarget(anime, mcView);
                Storyboard.SetTargetProperty(anime, new PropertyPath(OpacityProperty));
                anime.To = visible ? 1 : 0;
                anime.Duration = duration;
                sb.Children.Add(anime);
            }
            
            sb.Begin();
        }
    }
}
