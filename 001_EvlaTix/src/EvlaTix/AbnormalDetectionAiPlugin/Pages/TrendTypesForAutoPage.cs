/*
 * Shows the valid trend entries as one checkbox column in a grid and lets the user pick which of
 * them go into the shared common-learning configuration. Each grid row is tagged with its trend
 * entry when the page is opened. The Flow delegates then copy check states between the rows and
 * Seq.CommonConfig.TrendInfos in either direction. Any cell click reports a control change. Moving
 * forward pushes the checks into the configuration, validates the set and then navigates on.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Work;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    /// <summary>
    /// ファイル変換－分析画面：共通学習－情報32要素選択ページ
    /// </summary>
    /// <remarks>
    /// 分析や共通学習で形状評価を行う波形を作成するために、計測データから情報32要素を選択する画面です。
    /// ここでは常設の「共通学習情報32作成条件」モデル
    /// (<see cref="ICommonLearningSeq.CommonConfig"/>.TrendInfos)
    /// を編集することで、選択した情報32要素を学習、分析時に共通利用できるようにします。
    /// </remarks>
    internal class TrendTypesForAutoPage : CommonLearningPageBase
    {
        #region コンストラクタ

        /// <summary>
        /// ファイル変換「情報32要素」ページのコンストラクタです。
        /// </summary>
        public TrendTypesForAutoPage()
        {
            InitializeComponent();
            EvlaTix.KMLib.Controls.Gui.Init(this);
            // The heading text comes from page resources, so it replaces the designer's
            // placeholder string.
            label2.Text = ResStr(1);
        }

        #endregion

        #region オーバーライドプロパティ

        /// <inheritdoc />
        public override bool CanUsePrevButton { get { return true; } }

        /// <inheritdoc />
        public override bool CanUseNextButton { get { return true; } }

        /// <inheritdoc />
        public override void GoForward()
        {
            //コントロールの情報をページ情報に反映する
            OnCtlChange(isValid: true);
            //ユーザが選択した情報32要素をトレンド情報として設定
            Seq.ValidateTrendInfos();
            //次ページに移動
            NavigateNext();
        }

        #endregion

        #region オーバーライドメソッド

        /// <inheritdoc />
        /// <remarks>
        /// コントロールとページ情報の同期方法を定義します。<br/>
        /// このメソッドで返す <see cref="EditorFlow{ICommonLearningSeq}"/> によって（その内部で定義されたデリゲートを呼び出して）、
        /// コントロールとページ情報の同期処理が行われます。
        /// </remarks>
        protected override EditorFlow<ICommonLearningSeq> Flow
        {
            get {
                // A new flow is built on each read, bound to the current Seq.
                var flow = new EditorFlow<ICommonLearningSeq>(Seq);
                //ページ情報のトレンド情報集合に含まれるトレンド情報の行をチェックし、チェックした行の背景色を強調する
                flow.AddConfigToCtl(() => {
                    foreach (var row in dgv.Rows.ToList()) {
                        var trendInfo = row.TagOrDefault<CutResultTrendInfo>();
                        // A row is checked when its tagged entry is in the configured set, as
                        // judged by that collection's Contains.
                        var check = Seq.CommonConfig.TrendInfos.Contains(trendInfo);
                        row.Cell(colCheck).Value = check;
                    }

                    // Highlighting runs as a second pass after every check value has been set.
                    // Checked rows get the accent colour blended with the back colour at ratio
                    // 0.8, and unchecked rows get Color.Empty.
                    foreach (var row in dgv.Rows.ToList()) {
                        row.DefaultCellStyle.SetBackColors(
                            row.Cell(colCheck).Value.Equals(true) ? Gui.AccentColor.Blend(Gui.BackColor, 0.8) : Color.Empty);
                    }
                });
                //ページ情報のトレンド情報集合をクリアしてから、
                //データグリッドビューでチェックしている行に該当する生成済みトレンド情報を登録してページ情報のトレンド情報集合を新しくする
                flow.AddCtlToConfig(() => {
                    // Clearing first means unchecked rows drop out of the set. With rows A, B and
                    // C and only A and C checked, the set becomes {A, C}, in grid row order.
                    Seq.CommonConfig.TrendInfos.Clear();
                    foreach (var row in dgv.Rows.ToList()) {
                        var trendInfo = row.TagOrDefault<CutResultTrendInfo>();
                        var check = row.Cell(colCheck).Value.Equals(true);
                        if (check) Seq.CommonConfig.TrendInfos.Add(trendInfo);
                    }
                });
                return flow;
            }
        }

        /// <inheritdoc />
        protected override void OnNavigatingInner()
        {
            //有効なトレンド情報の個数だけデータグリッドビューの行を表示する
            var trendInfos = Seq.GetValidTrendInfos();
            // The row count equals the list length, so row.Index below indexes trendInfos
            // directly. An empty list leaves the grid with no rows.
            dgv.RowCount = trendInfos.Count;

            foreach (var row in dgv.Rows.ToList()) {
                var trendInfo = trendInfos[row.Index];
                // The tag is what both Flow delegates read back to find each row's entry.
                row.Tag = trendInfo;
                row.Cell(colCheck).AsCheckEx().Text = trendInfo.NameWithUnit;
            }

            // Every row is already tagged and labelled when this refresh runs.
            Seq.RefreshTrendInfos();

            foreach (var row in dgv.Rows.ToList()) {
                row.Cell(colCheck).AsCheckEx().AllSelectMenuUse = true;
            }
        }

        #endregion

        #region イベント ハンドラ

        /// <summary>
        /// データグリッドビューをクリックした時に発生します。
        /// </summary>
        /// <remarks>
        /// このイベントハンドラでは、任意の行のチェックボックスにチェックが入ったことを、
        /// コントロールの情報をページ情報に反映するメソッドに通知し、ファイル変換セッションの未確定情報に反映させます。
        /// </remarks>
        /// <param name="sender">イベントの発生元 (通常は物理デバイスやユーザが直接操作したコントロールを表します)</param>
        /// <param name="e">イベントデータを格納しているクラスのインスタンス</param>
        private void dgv_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            //本人がDataGridViewCellで状態を「変化させた」ので、変化通知を呼び出す
            OnCtlChange(true);
        }

        #endregion

        #region privateメソッド

        private static string ResStr(int no)
        {
            // Strings are looked up by this page's key and a number.
            return ViewerPlugin.ResStr.Get("TrendTypesForAutoPage", no);
        }

        #endregion

        #region Windows フォーム デザイナ生成のコード

        /// <inheritdoc />
        /// <param name="disposing">リソースを破棄する場合 true、破棄しない場合は false</param>
        protected override void Dispose(bool disposing)
        {
            // Only managed components are disposed, and only when disposing.
            if (disposing && components != null) components.Dispose();
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナ生成のコード

        private IContainer components;
        private Panel panel1;
        private Label label2;
        private LinerPanel linerPanel1;
        private KmDataGridView dgv;
        private LinerPanel linerPanel2;
        private DataGridViewCheckBoxExColumn colCheck;

        /// <summary>
        /// Builds a header-less grid with one fill-width checkbox column, 40-pixel rows and no user
        /// add, delete or resize. The grid's CellClick is wired to dgv_CellClick.
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            this.panel1 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.colCheck = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(800, 600);
            this.pnlMain.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.label2);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Filled);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(800, 70);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Filled);
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(800, 70);
            this.label2.TabIndex = 3;
            this.label2.Text = "||対象とするデータ項目を選択してください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(800, 70);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.ColumnHeadersVisible = false;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colCheck});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.linerPanel2.SetHorizontalDock(this.dgv, Ralvero.Common.UI.LinerPanelHorizontalDock.Remained);
            this.dgv.Location = new System.Drawing.Point(150, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.RowCell;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 40;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowCellToolTips = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(500, 530);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 11;
            this.dgv.UseEditMenu = false;
            this.linerPanel2.SetVerticalDock(this.dgv, Ralvero.Common.UI.LinerPanelVerticalDock.Filled);
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Clean;
            this.dgv.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellClick);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.dgv);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 70);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(800, 530);
            this.linerPanel2.TabIndex = 12;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // colCheck
            // 
            this.colCheck.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.NullValue = false;
            this.colCheck.DefaultCellStyle = dataGridViewCellStyle2;
            this.colCheck.HeaderText = "";
            this.colCheck.Name = "colCheck";
            this.colCheck.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // TrendTypesForAutoPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "TrendTypesForAutoPage";
            this.Size = new System.Drawing.Size(900, 600);
            this.pnlMain.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel2.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion

        #endregion
    }
}
