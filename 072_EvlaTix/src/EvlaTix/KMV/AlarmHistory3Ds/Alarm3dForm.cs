/*
 * Runs an MDI child form with a page navigation frame next to a markdown side panel. The
 * constructor stores the sequence object it is given. On load, the frame navigates to the first
 * page that sequence creates. After each navigation, the side panel text is rebuilt from the
 * sequence, with the text type chosen by the class of the current page.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Controls;
using System;
using System.Windows.Forms;

namespace EvlaTix.KMV.AlarmHistory3Ds
{
    /// <summary>
    /// 建機一覧・３Ｄ表示
    /// </summary>
    public partial class Alarm3dForm :
        MdiChildFormBase
    {
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public Alarm3dForm(Alarm3dSeq seq)
        {
            InitializeComponent();
            // In design mode this returns early, so Gui setup is skipped and Seq stays null.
            if (Program.IsDesignMode) { return; }
            Gui.Init(this);
            this.ChangeFont();
            this.Text = ResStr(2);

            this.Seq = seq;
            this.ConfigTitle = ResStr(1);
            markdownView.ForeColor = Gui.TextColor;
        }

        /// <summary>
        /// シーケンス
        /// </summary>
        public Alarm3dSeq Seq { get; set; }

        /// <summary>
        /// メニューＩＤ
        /// </summary>
        public override string MenuId => "Alarm3dForm";

        /// <summary>
        /// フォームロード
        /// </summary>
        private void Alarm3dForm_Load(object sender, EventArgs e)
        {
            navigationFrame.Navigate(Seq.CreateFirstPage());
        }

        /// <summary>
        /// ナビゲーションフレーム・ナビゲーション後
        /// </summary>
        private void navigationFrame_Navigated(object sender, EventArgs e)
        {
            Draw();
        }

        /// <summary>
        /// 描画
        /// </summary>
        private void Draw()
        {
            Alarm3DPageType type;
            // Any page other than Alarm3dMcSelect, including no page at all, is treated as
            // config-select.
            type = navigationFrame?.CurrentPage is Alarm3dMcSelect ?
                Alarm3DPageType.Alarm3dMcSelect :
                Alarm3DPageType.Alarm3dConfigSelect;
            markdownView.Text = Seq.CreateTargetStr(type);
        }

        /// <summary>
        /// リソース文字列
        /// </summary>
        static string ResStr(int no)
        {
            // Strings are looked up by form name and number.
            return Program.ResStr.Get(nameof(Alarm3dForm), no);
        }
    }
}
