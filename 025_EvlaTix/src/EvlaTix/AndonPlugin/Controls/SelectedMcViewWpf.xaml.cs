/*
 * Shows the detail view for the selected Andon machine. It fades the view in with a slide when the
 * selection changes to a machine, and fades it out when nothing is selected. Draw first redraws
 * from the machine alone; when all is true it then fetches state details on the thread pool and
 * redraws with them. PrevSelectedMcId stops the selection animation from replaying on every
 * redraw.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;
using Ralvero.Common.Wpf;

namespace EvlaTix.AndonPlugin.Controls {
    /// <summary>
    /// SelectedMcViewWpf.xaml の相互作用ロジック
    /// </summary>
    public partial class SelectedMcViewWpf : System.Windows.Controls.UserControl {
        internal Andon Andon { get; set; }
        private string PrevSelectedMcId { get; set; } = "";

        public SelectedMcViewWpf() {
            InitializeComponent();
            if (ViewerPluginBase.Program.IsDesignMode) {
                return;
            }
            Background = KMLib.Controls.Gui.BackColor.ToSolidColorBrush();
            SelectedMcView.Opacity = 0;
        }

        public async Task Draw(bool all) {
            var mcs = Andon.Mcs.Select((x, index) => (index: index + 1, mc: x, selected: x.Info.McId == Andon.SelectedMc.Info.McId)).ToList();
            // With no selection this is the default tuple: mc is null, index is 0 and selected is
            // false.
            var selectedMc = mcs.FirstOrDefault(x => x.selected);
            SelectedMcView.Andon = Andon;
            // PrevSelectedMcId starts as "" while a missing selection yields null, so the first
            // draw without a selection still runs the hide animation and then stores null.
            if (PrevSelectedMcId != selectedMc.mc?.Info?.McId) {
                // An empty McStateDetail clears the details left over from the previous machine
                // before the new machine's details arrive.
                SelectedMcView.Draw(selectedMc.index, selectedMc.mc, new GalleVio.Mobile.McStateDetail());
                StartVisibleAnime(SelectedMcView, selectedMc.selected);
                PrevSelectedMcId = selectedMc.mc?.Info?.McId;
            }
            if (selectedMc.selected) {
                SelectedMcView.Draw(selectedMc.index, selectedMc.mc, null);
                if (all) {
                    var info = await Task.Run(() => ViewerPluginBase.Program.Viewer.Service.GetMcStateDetails(selectedMc.mc.Info.McId, false));
                    // The selection may have changed during the await. In that case the fetched
                    // details are dropped so they do not overwrite the newer machine's view.
                    if (Andon.SelectedMc.Info.McId != selectedMc.mc.Info.McId) {
                        return;
                    }
                    SelectedMcView.Draw(selectedMc.index, selectedMc.mc, info);
                }
            }
        }

        private void StartVisibleAnime(McView mcView, bool visible) {
            // The duration is a fixed 400 ms. Both animations set explicit From values, so each
            // run starts from fully hidden or fully shown whatever the current opacity is.
            var duration = TimeSpan.FromMilliseconds(400);
            var sb = new Storyboard();
            if (visible) {
                var anime = new DoubleAnimation();
                // When the view is being shown, SlidePanel's width shrinks from SelectedMcView's
                // current actual width to 0 while the view fades in.
                Storyboard.SetTarget(anime, SlidePanel);
                Storyboard.SetTargetProperty(anime, new PropertyPath(WidthProperty));
                anime.From = SelectedMcView.ActualWidth;
                anime.To = 0;
                anime.Duration = duration;
                sb.Children.Add(anime);
            }
            {
                var anime = new DoubleAnimation();
                Storyboard.SetTarget(anime, mcView);
                Storyboard.SetTargetProperty(anime, new PropertyPath(OpacityProperty));
                anime.From = visible? 0 : 1;
                anime.To = visible ? 1 : 0;
                anime.Duration = duration;
                sb.Children.Add(anime);
            }

            sb.Begin();
        }
    }
}
