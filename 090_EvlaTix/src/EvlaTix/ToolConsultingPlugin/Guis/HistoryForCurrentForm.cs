/*
 * Shows one item's earlier current-state entries (Item.CurrentHistories) as stacked
 * HistoryForCurrentView panels inside a scrolling area. The constructor stores the sequence and
 * item and prepares a ControlList with a per-view setup callback. The Load handler then sizes that
 * list to the history count, initializes each view, and fixes the item panel's width.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin.Pages;
using EvlaTix.ToolConsultingPlugin.Properties;

namespace EvlaTix.ToolConsultingPlugin.Guis
{
    internal partial class HistoryForCurrentForm : KmDialogBase
    {
        // 引数：選択中のコンサルSEQ。
        private ConsultingSeq Seq { get; }

        // 引数：表示対象の現状項目。
        private ToolConsultingItemInfo Item { get; }

        // 表示中のViewリスト。
        ControlList<HistoryForCurrentView> HistoryViews { get; }

        #region 初期化関連。

        // コンストラクタ。
        public HistoryForCurrentForm(ConsultingSeq seq, ToolConsultingItemInfo item)
        {
            this.InitializeComponent();

            // In the designer, only the designed layout is built, so Seq, Item and HistoryViews
            // stay unset.
            if (App.IsDesignMode) return;

            Gui.Init(this);

            this.ChangeFont();

            this.RefreshTabIndex();

            this.btnCancel.Text = ResStr(1); // 閉じる。

            this.Text = ResStr(2); // 以前の現状。

            this.Seq = seq;
            this.Item = item;

            this.HistoryViews = new ControlList<HistoryForCurrentView>(this.pnlItems);
            // Each view docks to the top at height 340, and its 30-pixel bottom padding spaces out
            // the stacked views.
            this.HistoryViews.CtlInitMathod = (view) =>
            {
                view.Dock = DockStyle.Top;
                view.Height = 340;
                view.Padding = new Padding(0, 0, 0, 30);
                Gui.Init(view);
                view.ChangeFont();
                view.RefreshTabIndex();
            };
        }

        // 閉じるボタンクリック。
        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        // ロード時。
        private void HistoryForm_Load(object sender, EventArgs e)
        {
            // Matching the view count to the history count lets Zip below pair the entries with
            // the views one to one.
            this.HistoryViews.Resize(Item.CurrentHistories.Count, (HistoryForCurrentView)null);

            // Entry and view are paired in the same order, so view i shows entry i.
            foreach (var (by, id) in Item.CurrentHistories.Zip(this.HistoryViews))
            {
                id.Init(this.Seq, this.Item, by);
            }

            // The widest view's ContentWidth (falling back to 0 when there are no views) goes
            // through ToOver(300), and then 40 is added.
            var w = this.HistoryViews.MaxOrDefault(x => x.ContentWidth, 0).ToOver(300) + 40;
            // With equal minimum and maximum widths, the auto-sizing panel keeps a fixed width
            // while its height grows with the views, and pnlScroll scrolls past that height.
            this.pnlItems.MinimumSize = new Size(w, 0);
            this.pnlItems.MaximumSize = new Size(w, 100000);
        }

        private static string ResStr(int no)
        {
            // Strings are looked up under this form's own key, separate from HistoryForm's.
            return ViewerPlugin.ResStr.Get("HistoryForCurrentForm", no);
        }

        #endregion
    }
}
