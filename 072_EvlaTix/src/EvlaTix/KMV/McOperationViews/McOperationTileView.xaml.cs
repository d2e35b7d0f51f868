/*
 * Shows one tile per machine state in a wrap panel and reuses cached McView controls, so repeated
 * refreshes do not rebuild them. Refresh removes surplus tiles and appends tiles from the cache as
 * the list grows. It sets each tile's full-access flag from Seq, then copies the incoming states
 * into each tile's own McState in parallel off the UI thread. Tile width is recomputed after the
 * first tile is placed and on every size change, so that tiles stretch to fill each row. Seq must
 * be set before Refresh, because both the cache and the access check read it.
 */
using Ralvero.Common.Wpf;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows;
using System.Windows.Controls;

namespace EvlaTix.KMV.McOperationViews
{
    /// <summary>
    /// McOperationTileView.xaml の相互作用ロジック
    /// </summary>
    public partial class McOperationTileView : UserControl
    {
        /// <summary>
        /// Guards Refresh against re-entry: a call that arrives while an earlier one is still
        /// awaiting is dropped, not queued.
        /// </summary>
        private bool Drawing { get; set; }
        internal OperationViewSeq Seq { get; set; }

        /// <summary>
        /// Lower bound for tile width; SetItemSize only ever widens tiles beyond it.
        /// </summary>
        private double MinChildWidth = 300;

        public McOperationTileView()
        {
            InitializeComponent();

            if (Program.IsDesignMode == true) return;

            this.Background = Gui.BackColor.ToSolidColorBrush();
        }

        public async Task Refresh(IList<McState> mcStates)
        {
            if (this.Drawing == true) return;
            this.Drawing = true;

            try
            {
                // A positive diff means there are more tiles than states. For example, 8 tiles and
                // 5 states remove the last 3 (indices 5 to 7), while their views stay in
                // ViewCache.
                var diff = this.WrapPanel.Children.Count - mcStates.Count;
                if (diff > 0)
                {
                    this.WrapPanel.Children.RemoveRange(this.WrapPanel.Children.Count - diff, diff);
                }

                // タイルを表示
                await Task.Delay(10);

                var vms = new List<McState>();
                for (int i = 0; i < mcStates.Count; i++)
                {
                    var view = this.GetViewCache(i);
                    // vms collects the view model bound to each tile, and the incoming states are
                    // later copied into these objects rather than replacing them.
                    var vm = view.DataContext as McState;
                    vms.Add(vm);

                    var isFullAccess = this.Seq.FullAccessMcIds.Contains(mcStates[i].McId);
                    ((McView)view).IsFullAccess = isFullAccess;

                    // Tiles already in the panel are reused at the same index, so only missing
                    // positions are appended.
                    if (WrapPanel.Children.Count <= i)
                    {
                        this.WrapPanel.Children.Add(view);
                    }

                    // Sizing starts once the first tile is present, since SetItemSize returns
                    // early on an empty panel.
                    if (i == 0) SetItemSize();
                }

                // パフォーマンス改善
                await Task.Run(() =>
                {
                    // Each index writes only its own vms entry, so iterations never share a
                    // target.
                    Parallel.For(0, mcStates.Count, i =>
                    {
                        vms[i].CopyFrom(mcStates[i]);
                    });
                });
            }
            finally
            {
                // Cleared in finally so that an exception does not leave every later Refresh
                // blocked.
                this.Drawing = false;
            }
        }

        private readonly List<UserControl> ViewCache = new List<UserControl>();

        /// <summary>
        /// Grows the cache on demand up to index; for example, index 4 with 2 cached views creates
        /// 3 new McViews. Views are never removed, so a shrinking list keeps them for later growth.
        /// </summary>
        private UserControl GetViewCache(int index)
        {
            var diff = index + 1 - this.ViewCache.Count;
            if (diff > 0)
            {
                for (int i = 0; i < diff; i++)
                {
                    this.ViewCache.Add(new McView(this.Seq));
                }
            }
            return this.ViewCache[index];
        }

        #region event handler

        /// <summary>
        /// Runs fire-and-forget from Refresh and from the size handler, and waits 200 ms before
        /// reading ActualWidth.
        /// </summary>
        private async void SetItemSize()
        {
            if (WrapPanel.Children.Count < 1) return;

            await Task.Delay(200);

            // タイルをウィンドウにフィットさせ
            var width = WrapPanel.ActualWidth - (WrapPanel.Margin.Left + WrapPanel.Margin.Right);
            var numberItemsPerRow = (int)(width / MinChildWidth);
            // Spreads the leftover width over the items in a row. A width of 1000 gives 3 items
            // per row and a remainder of 100/3 ≈ 33.3, so ItemWidth ≈ 333.3. Below 300 the count
            // is 0 and ItemWidth stays at 300.
            var remainder = numberItemsPerRow == 0 ? 0 : (width % MinChildWidth) / numberItemsPerRow;
            WrapPanel.ItemWidth = MinChildWidth + remainder;
        }

        private void UserControl_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            SetItemSize();
        }

        #endregion
    }
}
