/*
 * Presents an MDI child screen with three buttons and passes each click to the sequence object
 * given to the constructor, kept in Seq: add calls ShowConfigForm, create calls CreateExcel,
 * import calls ImportExcel. The constructor builds the designer controls first. Outside design
 * mode it then adjusts fonts and tab order and sets every visible text from localized resources.
 */
using System;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using static EvlaTix.LoggerConfigManagePlugin.NoLoggerInits.NoLoggerInitSeq;

namespace EvlaTix.LoggerConfigManagePlugin.NoLoggerInits
{
    /// <summary>
    /// 非接続設備　初期設定フォーム
    /// </summary>
    internal partial class NoLoggerInitForm : MdiChildFormBase
    {
        /// <summary>
        /// コンストラクタです。
        /// </summary>
        [Obsolete("Use another constructor!!!")]
        public NoLoggerInitForm() : this(null)
        {
        }

        public NoLoggerInitForm(NoLoggerInitSeq seq)
        {

            InitializeComponent();
            // In design mode the constructor returns here, so fonts and texts keep their designer
            // values and Seq stays unset.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);

            //フォントを変える
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            //ローカライズする
            label1.Text = ResStr(1);
            // Resource numbers 1 to 6 map in this order to label1, the import button, the create
            // button, caption1, the add button and the window title; adding a text means adding
            // the next number.
            btnExcelImport.Text = ResStr(2);
            btnExcelCreate.Text = ResStr(3);
            caption1.Text = ResStr(4);
            btnAdd.Text = ResStr(5);
            this.Text = ResStr(6);

            //管理クラスを保持する
            this.Seq = seq;
        }

        /// <summary>
        /// ガイドを呼び出すときに使用するメニューコードを返します。
        /// </summary>
        public override string MenuId
        {
            get
            {
                // Supplies the menu code used when the guide is opened for this screen.
                return ViewerPlugin.NoLoggerInitMenuId;
            }
        }

        /// <summary>
        /// 管理クラスを取得します。
        /// </summary>
        NoLoggerInitSeq Seq { get; }

        #region イベント

        /// <summary>
        /// １設備追加ボタン　クリック時
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            this.Seq.ShowConfigForm();
        }

        /// <summary>
        /// 空のExcel作成ボタン　クリック時
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnExcelCreate_Click(object sender, EventArgs e)
        {
            Seq.CreateExcel();
        }

        /// <summary>
        /// Excelからインポートボタン　クリック時
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnExcelImport_Click(object sender, EventArgs e)
        {
            Seq.ImportExcel();
        }

        #endregion

        private static string ResStr(int no)
        {
            // Every number is looked up under the "NoLoggerInitForm" key, so ResStr(4) returns the
            // fourth entry for this form.
            return ViewerPlugin.ResStr.Get("NoLoggerInitForm", no);
        }

    }
}
