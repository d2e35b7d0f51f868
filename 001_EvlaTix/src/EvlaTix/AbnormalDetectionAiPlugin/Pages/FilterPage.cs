/*
 * Builds a wizard page that narrows the data used for learning by target tool, operation type and
 * whether delayed data is excluded. The Flow property returns an EditorFlow over Seq that shows or
 * hides each section from Config flags, copies Config into the three radio buttons and back, and
 * binds the exclude-delay box to Config.ExcludeDelayValue. The radio buttons and that box report
 * edits through OnCtlChange(true). The tool button hands selection to Seq and then reports with
 * false.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>
    /// 対象データの絞り込みページ
    /// </summary>
    internal partial class FilterPage : LearningPageBase
    {
        /// <summary>
        /// 対象データの絞り込みページ
        /// </summary>
        public FilterPage()
        {
            // Must run first, because the controls whose texts are set below are created here.
            InitializeComponent();

            Gui.Init(this);

            #region 言語切り替え用

            // Replaces the designer placeholder texts with strings looked up by number; number 3
            // is not used on this page.
            btnTool.Text = ResStr(0001);
            label3.Text = ResStr(0002);

            rdoCutOnly.Text = ResStr(0004);
            rdoIncludeFastFeed.Text = ResStr(0005);

            label1.Text = ResStr(0006);

            label2.Text = ResStr(0007);
            blnExcludeDelay.FalseText = ResStr(0008);
            blnExcludeDelay.TrueText = ResStr(0009);
            label4.Text = ResStr(0010);
            rdoIncludeAll.Text = ResStr(0011);
            #endregion
        }

        /// <summary>
        /// 戻るボタン
        /// </summary>
        public override bool CanUsePrevButton { get { return true; } }

        /// <summary>
        /// 次へボタン
        /// </summary>
        public override bool CanUseNextButton { get { return true; } }

        /// <summary>
        /// 次へボタン
        /// </summary>
        public override void GoForward()
        {
            // 初期値になっていないことを明示する
            OnCtlChange(true);

            NavigateNext();
        }

        /// <summary>
        /// 項目とプロパティの紐づけ
        /// </summary>
        protected override EditorFlow<LearningSeq> Flow
        {
            get
            {
                // A new flow is built on each read of the property, so the steps below are
                // registered in this order every time.
                var e = new EditorFlow<LearningSeq>(Seq);

                // 工具表示欄
                e.Add(() => { pnlTool.Visible = (Config.IsTestOnly == false) && Config.ToolNoSupport; });

                // 工具番号
                e.Add(() => { lblTool.Text = Seq.ToolText; });

                // 工具変更ボタン
                e.Add(() => { btnTool.Visible = Config.ToolNoEditable; });

                // 稼働状況選択
                e.Add(() => { pnlOperationTypeSelect.Visible = Config.OperationTypeSelectSupport; });

                #region 設定値を画面に反映

                // Only IncludeAllOperationType matters when it is true: IncludeFastFeed=true,
                // IncludeAllOperationType=true checks only rdoIncludeAll, while true/false checks
                // only rdoIncludeFastFeed and false/false checks only rdoCutOnly.
                e.AddConfigToCtl(() =>
                {
                    // 加工のみ
                    rdoCutOnly.Checked = (Config.IncludeFastFeed == false) && (Config.IncludeAllOperationType == false);

                    // 加工と早送りを含む
                    rdoIncludeFastFeed.Checked = Config.IncludeFastFeed && (Config.IncludeAllOperationType == false);

                    // 加工と早送り以外も含む
                    rdoIncludeAll.Checked = Config.IncludeAllOperationType;
                });

                #endregion

                #region コントロールの値を設定に反映

                // Choosing rdoIncludeAll writes IncludeFastFeed as true too, so a config of
                // false/true shown as "all" comes back as true/true.
                e.AddCtlToConfig(() =>
                {
                    // 加工と早送りを含む
                    Config.IncludeFastFeed = rdoIncludeFastFeed.Checked || rdoIncludeAll.Checked;

                    // 加工と早送り以外も含む
                    Config.IncludeAllOperationType = rdoIncludeAll.Checked;

                    // Keeps IncludeAllOperationType2 equal to IncludeAllOperationType.
                    Config.IncludeAllOperationType2 = Config.IncludeAllOperationType;
                });

                #endregion

                // データ遅れ表示欄
                e.Add(() => { pnlExcludeDelay.Visible = Config.ExcludeDelaySupport; });

                // データ遅れ除外
                e.Add(blnExcludeDelay, x => x.Config.ExcludeDelayValue);

                return e;
            }
        }

        /// <summary>
        /// 対象工具 選択
        /// </summary>
        private void btnTool_Click(object sender, EventArgs e)
        {
            Seq.SelectTool(this);
            // Reports the change with false, unlike the control handlers.
            OnCtlChange(false);
        }

        /// <summary>
        /// コントロールの値を変更したときのイベント
        /// </summary>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            // Shared by the three radio buttons' CheckedChanged and the exclude-delay box's
            // ValueChanged.
            OnCtlChange(true);
        }

        #region 言語切り替え

        /// <summary>
        /// 文字列テーブル参照メソッド
        /// </summary>
        private static string ResStr(int no)
        {
            // Reads from the "ToolPage" string table.
            return ViewerPlugin.ResStr.Get("ToolPage", no);
        }

        #endregion
    }
}
