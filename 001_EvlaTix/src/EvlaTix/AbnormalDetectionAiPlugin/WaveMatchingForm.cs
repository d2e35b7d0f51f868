/*
 * Dialog that edits wave-matching settings for an existing result. The constructor fills a
 * learning sequence from the result's info and then opens a WaveMatchingPage in result mode inside
 * the navigation frame. Every navigation hands that same sequence to the page if it is a
 * LearningPageBase, so pages and the form share one sequence. OK validates the wave-matching
 * settings before closing with OK, and Cancel closes at once. GetNameAndValues collects the
 * settings, result and search settings for logging.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.AbnormalDetectionAiPlugin.Pages;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMLib.Forms;
    using EvlaTix.ViewerPluginBase;
    using GalleVio.Ai;

    /// <summary>
    /// 波形合わせ
    /// </summary>
    internal partial class WaveMatchingForm : KmDialogBase, INameAndValuesGetMethod
    {
        #region Get/Set

        /// <summary>
        /// 学習シーケンス
        /// </summary>
        LearningSeq Seq { get; } = new LearningSeq();

        /// <summary>
        /// 学習設定
        /// </summary>
        public LearningConfig Config
        {
            // Read through Seq on each access, so it reflects whatever settings Seq holds at that
            // moment.
            get { return Seq.Config; }
        }

        #endregion

        #region コンストラクタ

        /// <summary>
        /// フォームを構築する
        /// </summary>
        internal WaveMatchingForm(ResultSeq seq)
        {
            InitializeComponent();

            // In design mode nothing below runs, so font, text, sequence and page setup happen
            // only at run time.
            if (Program.IsDesignMode) return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            btnCancel.Text = ResStr(1);
            Text = ResStr(2);

            // The sequence is filled before navigating because the Navigating handler passes Seq
            // to the page as it opens.
            Seq.RefreshByResult(seq.Result.Info);

            navigationFrame.Navigate(new WaveMatchingPage() { ForResult = true });
        }

        #endregion

        #region イベントハンドラ

        /// <summary>
        /// OKボタンを押下したときに発生する。
        /// </summary>
        private void btnOk_Click(object sender, EventArgs e)
        {
            // Validation runs before DialogResult is set, so if it throws, the dialog is not
            // closed with OK.
            Config.ValidateWaveMatching();

            DialogResult = DialogResult.OK;
            Close();
        }
        /// <summary>
        /// キャンセルボタンを押下したときに発生する。
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        /// <summary>
        /// フォームがロードされたときに発生する。　
        /// </summary>
        private void WaveMatchingForm_Load(object sender, EventArgs e)
        {
            // Position and size are set on load from the screen, using a ratio of 0.8.
            this.MoveAndResizeByScreenRatio(0.8);
        }

        /// <summary>
        /// ナビゲートさせる直前に発生する。
        /// </summary>
        private void navigationFrame_Navigating(object sender, NavigationFrame.NavigatingEventArgs e)
        {
            (e.Page as LearningPageBase)?.OnNavigating(Seq);
        }

        #endregion

        #region public メソッド

        /// <summary>
        /// ダイアログで使われているユーザー変数から、
        /// ログへ出力するための、名称と値のペアを全て取得する。
        /// </summary>
        /// <returns>名称と値のペアの辞書</returns>
        public KeyValueList<string, string> GetNameAndValues()
        {
            KeyValueList<string, string> list = new KeyValueList<string, string>();

            // Each group gets its own prefix, "Config", "Result" or "SearchConfig", so entries
            // from the three sources stay apart in the log.
            list.AddRange(Config.GetNameAndValues("Config"));
            list.AddRange(Seq.Result.GetDumpKeyValueList("Result"));
            list.AddRange(Seq.SearchConfig.GetNameAndValues("SearchConfig"));

            return list;
        }

        #endregion

        #region privaterメソッド

        /// <summary>
        /// リソースから文字列を得る。
        /// </summary>
        /// <param name="no">リソースの番号</param>
        /// <returns>文字列</returns>
        private static string ResStr(int no)
        {
            // Strings come from the "WaveMatchingForm" section by number; the constructor uses 1
            // for the cancel button and 2 for the title.
            return ViewerPlugin.ResStr.Get("WaveMatchingForm", no);
        }

        #endregion
    }
}
