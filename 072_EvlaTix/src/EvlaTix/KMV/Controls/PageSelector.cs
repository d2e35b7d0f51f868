/*
 * Shows a pager row of first, previous, numbered, next and last buttons, and keeps them in step
 * with a current page between 1 and MaxPageNo. Initialize builds up to MaxDisplayPageNum number
 * buttons for a page count. Every button's Click goes to btnPageNo_Click, which reads the target
 * page from the button's Tag and calls SetPage. SetPage clamps the page, refreshes the buttons
 * through UpdateButtons and then reports the page through ChangePage.
 */
using EvlaTix.KMLib.Controls;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls
{
    public partial class PageSelector : UserControl
    {
        #region 定数

        /// <summary>
        /// Shown in labelPrevExist or labelNextExist when pages lie before or after the visible
        /// number buttons.
        /// </summary>
        private const string PageExistStr = "...";

        #endregion

        #region プロパティ

        /// <summary>
        /// Called by SetPage with the clamped page after the buttons are updated, on every call,
        /// even when the page did not change.
        /// </summary>
        public Action<int> ChangePage { get; set; }

        /// <summary>
        /// 最大表示ボタン数
        /// </summary>
        [DefaultValue(0)]
        public int MaxDisplayPageNum { get; set; }

        /// <summary>現在ページ</summary>
        public int CurrentPageNo { get; private set; }

        /// <summary>最終ページ</summary>
        private int MaxPageNo { get; set; }

        /// <summary>ページNoボタンリスト</summary>
        private List<KmButton> PageButtonList { get; }

        /// <summary>
        /// While true, clicks stop before SetPage, so neither the page nor ChangePage moves;
        /// calling SetPage from code still works.
        /// </summary>
        public bool IgnoreClick { get; set; }
        #endregion

        #region コンストラクタ
        public PageSelector()
        {
            this.InitializeComponent();
            // In design mode the constructor stops here and leaves PageButtonList null;
            // PageSelector_Load also returns in design mode, so Initialize does not run.
            if (Program.IsDesignMode)
            {
                return;
            }   
            Gui.Init(this);

            this.MaxPageNo = 1;
            this.CurrentPageNo = 1;
            this.PageButtonList = new List<KmButton>();
            this.IgnoreClick = false;
        }
        #endregion

        #region パブリックメソッド
        /// <summary>
        /// 初期化
        /// </summary>
        /// <param name="maxPageNo">最大ページ</param>
        public void Initialize(int maxPageNo)
        {
            this.MaxPageNo = maxPageNo;
            this.CurrentPageNo = 1;
            
            // No more buttons than pages: with MaxDisplayPageNum 5 and 3 pages, 3 buttons are
            // made; with the default 0, none are made.
            int maxDisplayPageNum = Math.Min(MaxPageNo, MaxDisplayPageNum);
            PageButtonList.Clear();
            for (int i = 0; i < maxDisplayPageNum; i++)
            {
                // Text, Tag and Enabled here are first values only; UpdateButtons at the end
                // rewrites them from the current page.
                KmButton button = new KmButton()
                {
                    Text = (i + 1).ToString(),
                    Dock = DockStyle.Left,
                    Tag = i + 1,
                    Enabled = i != 0,
                    TabIndex = maxDisplayPageNum - i,
                    AutoSize = true,
                    AutoSizeMode = AutoSizeMode.GrowAndShrink,
                    FlatStyle = System.Windows.Forms.FlatStyle.Flat,
                    TextAlign = System.Drawing.ContentAlignment.MiddleCenter,
                    ForeColor = Gui.TextColor,
                };
                button.FlatAppearance.BorderSize = 0;
                button.Click += this.btnPageNo_Click;
                PageButtonList.Add(button);
            }

            // Copied to an array first, so the old buttons can still be disposed after Clear
            // removes them.
            Control[] oldControls = this.pnlPageButtons.Controls.Cast<Control>().ToArray();
            this.pnlPageButtons.Controls.Clear();
            foreach (Control oldControl in oldControls)
            {
                oldControl.Dispose();
            }
            this.pnlPageButtons.Controls.AddRange(PageButtonList.ToArray());
            Gui.Init(this.pnlPageButtons);

            //最初・最後ボタン更新
            this.btnFirst.Tag = 1;
            this.btnLast.Tag = maxPageNo;

            UpdateButtons();
        }

        public void SetPage(int pageNo)
        {
            // Clamps into 1..MaxPageNo: page 0 becomes 1, and page 12 of 10 becomes 10.
            if (pageNo <= 0)
            {
                //0以下になった場合は１に固定
                pageNo = 1;
            }
            else if (pageNo > MaxPageNo)
            {
                //最大値を超えた場合は最大値に固定
                pageNo = MaxPageNo;
            }
            this.CurrentPageNo = pageNo;
            //ボタン表示状態を更新
            UpdateButtons();

            if (this.ChangePage != null)
            {
                //変更通知
                this.ChangePage.Invoke(this.CurrentPageNo);
            }
        }

        #endregion

        #region プライベートメソッド

        /// <summary>
        /// 前へ・次へ・数字ボタンクリック
        /// </summary>
        private void btnPageNo_Click(object sender, EventArgs e)
        {
            if (IgnoreClick)
            {
                return;
            }
            // The number buttons and the first, previous, next and last buttons share this
            // handler; each carries its target page in Tag, and a sender that is not a Button is
            // ignored.
            Button btn = sender as Button;
            if (btn == null)
            {
                return;
            }
            SetPage((int)btn.Tag);
        }

        /// <summary>
        /// ボタン表示制御
        /// </summary>
        private void UpdateButtons()
        {
            this.pnlPageButtons.AutoSize = true;

            // 数字ボタン　開始番号
            int startNo = CurrentPageNo - MaxDisplayPageNum / 2;
            // The window starts half the button count before the current page. It is pinned to 1
            // near the start or when all pages fit, and it is pulled back near the end. With 5
            // buttons and 20 pages, page 10 gives 8..12, page 2 gives 1..5 and page 19 gives
            // 16..20.
            if (startNo <= 0 || MaxPageNo <= MaxDisplayPageNum)
            {
                // 最小値以下または最大個数以下の場合は補正
                startNo = 1;
            }
            else if (startNo > MaxPageNo - MaxDisplayPageNum)
            {
                // 最大値以上の場合は補正
                startNo = MaxPageNo - MaxDisplayPageNum + 1;
            }

            // 数字ボタン　終了番号
            int endNo = startNo + MaxDisplayPageNum - 1;

            // 数字ボタン設定
            for (int i = PageButtonList.Count - 1; i >= 0; i--)
            {
                // The list is filled from its end, so the last button gets startNo. With Dock
                // Left, WinForms places the last-added control leftmost, so the numbers rise from
                // left to right.
                int pageNo = startNo + (PageButtonList.Count - 1 - i);
                PageButtonList[i].Text = pageNo.ToString();
                PageButtonList[i].Tag = pageNo;
                //カレントページは押せない
                PageButtonList[i].Enabled = CurrentPageNo != pageNo;
                //カレントページは反転して表示
                PageButtonList[i].BackColor = CurrentPageNo == pageNo ? System.Drawing.SystemColors.Highlight : System.Drawing.Color.Transparent;
            }

            //前へ・次へ・最初・最後ボタンの挙動再設定
            this.btnPrev.Tag = CurrentPageNo - 1;
            this.btnNext.Tag = CurrentPageNo + 1;
            this.btnPrev.Enabled = CurrentPageNo > 1;
            this.btnNext.Enabled = CurrentPageNo < MaxPageNo;

            //表示可能範囲に含まれていない数字ボタンが存在する場合、PageExistを表示
            bool isContail = startNo <= endNo;
            // isContail is false only when MaxDisplayPageNum is 0, since then endNo is startNo -
            // 1; both ellipses are then hidden.
            this.labelPrevExist.Text = startNo > 1 && isContail ? PageExistStr : "";
            this.labelNextExist.Text = endNo < MaxPageNo && isContail ? PageExistStr : "";

            this.btnFirst.Enabled = CurrentPageNo > 1;
            this.btnLast.Enabled = CurrentPageNo < MaxPageNo;

            this.linerPanel1.PerformLayout();
        }
        #endregion

        private void PageSelector_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }
            // Rebuilds the buttons for the page count already set and resets the current page to 1
            // without raising ChangePage.
            Initialize(MaxPageNo);
        }
    }
}
