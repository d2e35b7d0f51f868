/*
 * Shows the selected entry of an AndonSeq in an embedded view and animates selection changes. Draw
 * finds the selected entry among Seq.Infos by Id and passes SelectedView its 1-based position and
 * display form. When the Id differs from the previous call, a 400 ms storyboard fades the view in
 * or out. A fade-in also shrinks SlidePanel's width to zero.
 */
using Ralvero.Common.Wpf;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media.Animation;

namespace EvlaTix.WorkEnvironmentAndonPlugin.Forms
{
    /// <summary>
    /// SelectedInfoView.xaml の相互作用ロジック
    /// </summary>
    public partial class SelectedInfoView : UserControl
    {
        /// <summary>
        /// 一つ前に表示したID
        /// </summary>
        string PrevId { get; set; } = "";

        /// <summary>
        /// Must be assigned before Draw, which reads its Infos and SelectedInfo and passes it on to
        /// SelectedView.
        /// </summary>
        internal AndonSeq Seq { get; set; }

        /// <summary>
        /// 初期化
        /// </summary>
        public SelectedInfoView()
        {
            InitializeComponent();
            if (Program.IsDesignMode) return;

            this.Background = Gui.BackColor.ToSolidColorBrush();
            // The view starts transparent; only StartVisibleAnime changes its opacity afterwards.
            SelectedView.Opacity = 0;
        }
        /// <summary>
        /// 描画
        /// </summary>
        public void Draw()
        {
            // 現在値を外側から取る
            var (num, current_info, visible) = Seq.Infos
                .Select((x, index) => (index + 1, x, x.Id == Seq.SelectedInfo.Id))
                .ToList()
                .Where(x => x.Item3)
                .FirstOrDefault();

            // If no entry's Id matches the selection, the tuple above is default: num 0,
            // current_info null, visible false; selecting the third of five entries gives num 3.
            SelectedView.Seq = Seq;

            var display_info = Seq.DisplayInfo(current_info);

            SelectedView.Draw(num, display_info);

            // PrevId starts empty, so even a first call with no match (null Id) triggers a
            // fade-out; repeated calls with the same selection redraw without animating.
            if (PrevId != current_info?.Id)
            {
                // 切り替わるときにアニメーションを付ける
                StartVisibleAnime(SelectedView, visible);
                PrevId = current_info?.Id;
            }
        }

        /// <summary>
        /// 表示と非表示のアニメーション処理
        /// </summary>
        /// <param name="view"></param>
        /// <param name="visible"></param>
        void StartVisibleAnime(InfoView view, bool visible)
        {
            TimeSpan duration = TimeSpan.FromMilliseconds(400);
            var storyboard = new Storyboard();

            if (visible)
            {
                // 表示してないものが表示するときはスライドアニメーションも同時にかける
                DoubleAnimation slideAnime = new DoubleAnimation();
                Storyboard.SetTarget(slideAnime, SlidePanel);
                Storyboard.SetTargetProperty(slideAnime, new PropertyPath(Border.WidthProperty));
                // Width runs from the view's rendered width down to 0 over the same duration as
                // the fade.
                slideAnime.From = SelectedView.ActualWidth;
                slideAnime.To = 0;
                slideAnime.Duration = duration;

                storyboard.Children.Add(slideAnime);
            }

            // 表示非表示のフェイドアニメーション
            DoubleAnimation anime = new DoubleAnimation();
            Storyboard.SetTarget(anime, view);
            Storyboard.SetTargetProperty(anime, new PropertyPath(Control.OpacityProperty));
            anime.From = visible ? 0 : 1;
            anime.To = visible ? 1 : 0;
            anime.Duration = duration;

            storyboard.Children.Add(anime);

            // アニメーションをスタート
            storyboard.Begin();
        }
    }
}
