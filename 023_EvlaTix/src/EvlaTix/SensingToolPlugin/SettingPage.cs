/*
 * Hosts a page that edits the name and the enabled flag of the item held by an EditSeq, then saves
 * and ends the edit. An Editor component links the controls and that item through three handlers:
 * ConfigToCtl copies item values into the controls, CtlToConfig copies control values back, and
 * AfterUpdate redraws. Control change events call editor.Update to start that sync. Both copy
 * handlers go through Flow, which pairs each control with one item property. The save button
 * pushes any pending control values, validates the whole item and then ends the sequence.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using static EvlaTix.ViewerPluginBase.Program;
using System;
using GalleVio.SqlServerModel;

namespace EvlaTix.SensingToolPlugin
{
    /// <summary>「世代設定」画面。</summary>
    class SettingPage : KmNavigationPage
    {
        /// <summary>「編集」シーケンス。</summary>
        readonly EditSeq _editSeq;

        /// <summary>世代設定項目。</summary>
        private SensingToolDetail EditItem { get { return _editSeq.EditItem; } }

        /// <summary>[戻る]ボタンを使えるか。</summary>
        public override bool CanUsePrevButton { get { return true; } }

        /// <summary>[次へ]ボタンを使えるか。</summary>
        public override bool CanUseNextButton { get { return false; } }

        /// <summary>「世代設定」画面を初期化します。</summary>
        /// <param name="editSeq">「編集」シーケンス</param>
        public SettingPage(EditSeq editSeq)
        {
            InitializeComponent();
            // In the designer, runtime setup is skipped, so _editSeq stays null there.
            if (IsDesignMode)
                return;

            Gui.Init(this);

            // 表示する文字列を設定する
            lblDetail.Text = ResStr(1);
            // Localized resource strings replace the placeholder texts that InitializeComponent
            // assigned.
            boolIsEnabled.FalseText = ResStr(2);
            boolIsEnabled.TrueText = ResStr(3);
            btnSaveAndEnd.Text = ResStr(4);
            label2.Text = ResStr(5);
            label1.Text = ResStr(6);


            // EditItem reads through this field, so it must be set before any editor handler runs.
            _editSeq = editSeq;


            // 検証する
            editSeq.EditItem.Validate();
        }

        /// <summary>有効状態ボックスの読み込み時のイベントに対応します。</summary>
        private void boolIsEnabled_Load(object sender, EventArgs e)
        {
            // Runs after the constructor has finished, so the handlers it triggers can already
            // reach EditItem through _editSeq.
            editor.Update(false);
        }

        #region コントロールの表示操作

        /// <summary>編集後の設定項目を更新する。</summary>
        private void ctrl_Changed(object sender, EventArgs e)
        {
            // コントロールの値を設定項目に転記する
            editor.Update();
        }

        /// <summary>画面操作によるデータ変更時の情報連携方法。</summary>
        EditorFlow<SensingToolDetail> Flow
        {
            get
            {
                // A new flow is built on every access and bound to the current EditItem, so
                // bindings are never cached and never stale.
                EditorFlow<SensingToolDetail> flow = new EditorFlow<SensingToolDetail>(EditItem);

                // コントロールとプロパティを紐づけ
                flow.Add(txtSettingName, x => x.Name);
                // The text box commits on its Validated event, while the yes/no box commits on
                // each ValueChanged event.
                flow.Add(boolIsEnabled, x => x.IsEnabled);


                return flow;
            }
        }

        /// <summary>設定データを表示操作に反映させる。</summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {

            // Both handlers do nothing when the sequence has no item, so a sync call without an
            // item cannot fail.
            if (EditItem == null)
            {
                return;
            }

            // 項目連携を呼び出し
            Flow.ConfigToCtl();
        }

        /// <summary>表示操作を編集中の設定データに反映させる。</summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {

            if (this.EditItem == null) return;

            // 項目連携を呼び出し
            Flow.CtlToConfig();
        }



        /// <summary>コントロールの更新後に行う処理。</summary>
        private void editor_AfterUpdate(object sender, EventArgs e)
        {
       
            // Redraw after each sync so the page reflects the item's new state.
            Draw();
        }

        #endregion

       
        
        /// <summary>
        /// Order matters here: Update copies values still held only in the controls before
        /// ValidateAll checks the item, and EndEdit runs last.
        /// </summary>
        private void btnSaveAndEnd_Click(object sender, EventArgs e)
        {
            editor.Update();
            EditItem.ValidateAll();
            _editSeq.EndEdit();
        }

        /// <summary>文字列リソースを取得します。</summary>
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("SettingPage", no); }

        #region デザイナー

        private System.ComponentModel.IContainer components;
        private Editor editor;
        private System.Windows.Forms.Label lblDetail;
        private System.Windows.Forms.TextBox txtSettingName;
        private BoolBox boolIsEnabled;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label label1;
        private LinerPanel linerPanel3;
        private LinerPanel linerPanel2;
        private LinerPanel linerPanel6;
        private LinerPanel linerPanel7;
        private System.Windows.Forms.Panel panel6;
        private LinerPanel linerPanel8;
        private PrimaryButton btnSaveAndEnd;
        private LinerPanel linerPanel5;
        private System.Windows.Forms.Label label2;
        private PanelEx panelEx2;
        private PanelEx panelEx1;

        /// <summary>使用中のリソースを解放します。</summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>画面のコントロールを生成し配置します。</summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            editor = new Editor(components);
            lblDetail = new System.Windows.Forms.Label();
            txtSettingName = new System.Windows.Forms.TextBox();
            boolIsEnabled = new BoolBox();
            panel2 = new System.Windows.Forms.Panel();
            linerPanel8 = new LinerPanel();
            btnSaveAndEnd = new PrimaryButton();
            panelEx2 = new PanelEx();
            linerPanel6 = new LinerPanel();
            linerPanel5 = new LinerPanel();
            label2 = new System.Windows.Forms.Label();
            panelEx1 = new PanelEx();
            linerPanel2 = new LinerPanel();
            linerPanel3 = new LinerPanel();
            label1 = new System.Windows.Forms.Label();
            linerPanel7 = new LinerPanel();
            panel6 = new System.Windows.Forms.Panel();
            pnlMain.SuspendLayout();
            panel2.SuspendLayout();
            linerPanel8.SuspendLayout();
            linerPanel6.SuspendLayout();
            linerPanel5.SuspendLayout();
            linerPanel2.SuspendLayout();
            linerPanel3.SuspendLayout();
            linerPanel7.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(panel6);
            pnlMain.Controls.Add(linerPanel7);
            pnlMain.Controls.Add(lblDetail);
            pnlMain.Size = new System.Drawing.Size(1300, 800);
            pnlMain.TabIndex = 1;
            // 
            // editor
            // 
            editor.ConfigToCtl += editor_ConfigToCtl;
            editor.CtlToConfig += editor_CtlToConfig;
            editor.AfterUpdate += editor_AfterUpdate;
            // 
            // lblDetail
            // 
            lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 128);
            lblDetail.Location = new System.Drawing.Point(0, 0);
            lblDetail.Name = "lblDetail";
            lblDetail.Size = new System.Drawing.Size(1300, 80);
            lblDetail.TabIndex = 4;
            lblDetail.Text = "||以下の設定を行ってください。||";
            lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // txtSettingName
            // 
            linerPanel2.SetHorizontalDock(txtSettingName, LinerPanelHorizontalDock.Fill);
            txtSettingName.Location = new System.Drawing.Point(0, 6);
            txtSettingName.Name = "txtSettingName";
            txtSettingName.Size = new System.Drawing.Size(518, 23);
            txtSettingName.TabIndex = 7;
            linerPanel2.SetVerticalDock(txtSettingName, LinerPanelVerticalDock.Center);
            txtSettingName.Validated += ctrl_Changed;
            // 
            // boolIsEnabled
            // 
            boolIsEnabled.FalseText = "||無効||";
            linerPanel6.SetHorizontalDock(boolIsEnabled, LinerPanelHorizontalDock.Fill);
            boolIsEnabled.IsVertical = false;
            boolIsEnabled.Location = new System.Drawing.Point(0, 0);
            boolIsEnabled.Name = "boolIsEnabled";
            boolIsEnabled.ReversArrange = false;
            boolIsEnabled.Size = new System.Drawing.Size(518, 35);
            boolIsEnabled.Style = BoolBoxStyle.Normal;
            boolIsEnabled.TabIndex = 9;
            boolIsEnabled.TrueText = "||有効||";
            boolIsEnabled.Value = false;
            linerPanel6.SetVerticalDock(boolIsEnabled, LinerPanelVerticalDock.Fill);
            boolIsEnabled.ValueChanged += ctrl_Changed;
            boolIsEnabled.Load += boolIsEnabled_Load;
            // 
            // panel2
            // 
            panel2.Controls.Add(linerPanel8);
            panel2.Controls.Add(panelEx2);
            panel2.Controls.Add(linerPanel6);
            panel2.Controls.Add(linerPanel5);
            panel2.Controls.Add(panelEx1);
            panel2.Controls.Add(linerPanel2);
            panel2.Controls.Add(linerPanel3);
            linerPanel7.SetHorizontalDock(panel2, LinerPanelHorizontalDock.Center);
            panel2.Location = new System.Drawing.Point(391, 0);
            panel2.Name = "panel2";
            panel2.Size = new System.Drawing.Size(518, 720);
            panel2.TabIndex = 1;
            linerPanel7.SetVerticalDock(panel2, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel8
            // 
            linerPanel8.Controls.Add(btnSaveAndEnd);
            linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel8.Header.FontSize = 0F;
            linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel8.Header.Text = "";
            linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel8.Header.Visible = false;
            linerPanel8.Header.Width = 150;
            linerPanel8.Location = new System.Drawing.Point(0, 220);
            linerPanel8.Name = "linerPanel8";
            linerPanel8.Size = new System.Drawing.Size(518, 100);
            linerPanel8.TabIndex = 0;
            linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel8.UnderlineVisible = false;
            // 
            // btnSaveAndEnd
            // 
            btnSaveAndEnd.BackColor = System.Drawing.Color.Transparent;
            btnSaveAndEnd.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 128);
            linerPanel8.SetHorizontalDock(btnSaveAndEnd, LinerPanelHorizontalDock.Center);
            btnSaveAndEnd.Image = null;
            btnSaveAndEnd.Location = new System.Drawing.Point(159, 20);
            btnSaveAndEnd.Name = "btnSaveAndEnd";
            btnSaveAndEnd.Size = new System.Drawing.Size(200, 60);
            btnSaveAndEnd.TabIndex = 1;
            btnSaveAndEnd.Text = "||設定保存し終了||";
            linerPanel8.SetVerticalDock(btnSaveAndEnd, LinerPanelVerticalDock.Center);
            btnSaveAndEnd.Click += btnSaveAndEnd_Click;
            // 
            // panelEx2
            // 
            panelEx2.AutoScrollControlIntoView = true;
            panelEx2.BackColor = System.Drawing.Color.Transparent;
            panelEx2.BorderColor = System.Drawing.Color.Black;
            panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            panelEx2.BorderWidth = 0;
            panelEx2.Curvature = 0;
            panelEx2.Cutting = 0;
            panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            panelEx2.FillColor = System.Drawing.Color.Transparent;
            panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            panelEx2.FillColor2Position = 0.5F;
            panelEx2.FillColor3 = System.Drawing.Color.Empty;
            panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            panelEx2.Location = new System.Drawing.Point(0, 180);
            panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            panelEx2.MouseWheelEnabled = true;
            panelEx2.Name = "panelEx2";
            panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            panelEx2.SeparatorWidth = 1;
            panelEx2.ShowHSeparator = true;
            panelEx2.ShowVSeparator = false;
            panelEx2.Size = new System.Drawing.Size(518, 40);
            panelEx2.TabIndex = 20;
            panelEx2.UseCurvatureLeftBottom = true;
            panelEx2.UseCurvatureLeftTop = true;
            panelEx2.UseCurvatureRightBottom = true;
            panelEx2.UseCurvatureRightTop = true;
            panelEx2.UseCuttingLeftBottom = true;
            panelEx2.UseCuttingLeftTop = true;
            panelEx2.UseCuttingRightBottom = true;
            panelEx2.UseCuttingRightTop = true;
            // 
            // linerPanel6
            // 
            linerPanel6.Controls.Add(boolIsEnabled);
            linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel6.Header.FontSize = 0F;
            linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel6.Header.Text = "";
            linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel6.Header.Visible = false;
            linerPanel6.Header.Width = 150;
            linerPanel6.Location = new System.Drawing.Point(0, 145);
            linerPanel6.Name = "linerPanel6";
            linerPanel6.Size = new System.Drawing.Size(518, 35);
            linerPanel6.TabIndex = 18;
            linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel6.UnderlineVisible = false;
            // 
            // linerPanel5
            // 
            linerPanel5.Controls.Add(label2);
            linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel5.Header.FontSize = 0F;
            linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel5.Header.Text = "";
            linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel5.Header.Visible = false;
            linerPanel5.Header.Width = 150;
            linerPanel5.Location = new System.Drawing.Point(0, 110);
            linerPanel5.Name = "linerPanel5";
            linerPanel5.Size = new System.Drawing.Size(518, 35);
            linerPanel5.TabIndex = 17;
            linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel5.UnderlineVisible = false;
            // 
            // label2
            // 
            label2.AutoSize = true;
            linerPanel5.SetHorizontalDock(label2, LinerPanelHorizontalDock.Left);
            label2.Location = new System.Drawing.Point(0, 9);
            label2.Name = "label2";
            label2.Size = new System.Drawing.Size(110, 16);
            label2.TabIndex = 13;
            label2.Text = "||Loggerでの測定||";
            linerPanel5.SetVerticalDock(label2, LinerPanelVerticalDock.Center);
            // 
            // panelEx1
            // 
            panelEx1.AutoScrollControlIntoView = true;
            panelEx1.BackColor = System.Drawing.Color.Transparent;
            panelEx1.BorderColor = System.Drawing.Color.Black;
            panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            panelEx1.BorderWidth = 0;
            panelEx1.Curvature = 0;
            panelEx1.Cutting = 0;
            panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
            panelEx1.FillColor = System.Drawing.Color.Transparent;
            panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            panelEx1.FillColor2Position = 0.5F;
            panelEx1.FillColor3 = System.Drawing.Color.Empty;
            panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            panelEx1.Location = new System.Drawing.Point(0, 70);
            panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            panelEx1.MouseWheelEnabled = true;
            panelEx1.Name = "panelEx1";
            panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            panelEx1.SeparatorWidth = 1;
            panelEx1.ShowHSeparator = true;
            panelEx1.ShowVSeparator = false;
            panelEx1.Size = new System.Drawing.Size(518, 40);
            panelEx1.TabIndex = 19;
            panelEx1.UseCurvatureLeftBottom = true;
            panelEx1.UseCurvatureLeftTop = true;
            panelEx1.UseCurvatureRightBottom = true;
            panelEx1.UseCurvatureRightTop = true;
            panelEx1.UseCuttingLeftBottom = true;
            panelEx1.UseCuttingLeftTop = true;
            panelEx1.UseCuttingRightBottom = true;
            panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel2
            // 
            linerPanel2.Controls.Add(txtSettingName);
            linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel2.Header.FontSize = 0F;
            linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel2.Header.Text = "";
            linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel2.Header.Visible = false;
            linerPanel2.Header.Width = 150;
            linerPanel2.Location = new System.Drawing.Point(0, 35);
            linerPanel2.Name = "linerPanel2";
            linerPanel2.Size = new System.Drawing.Size(518, 35);
            linerPanel2.TabIndex = 14;
            linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel2.UnderlineVisible = false;
            // 
            // linerPanel3
            // 
            linerPanel3.Controls.Add(label1);
            linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            linerPanel3.Header.FontSize = 0F;
            linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel3.Header.Text = "";
            linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel3.Header.Visible = false;
            linerPanel3.Header.Width = 150;
            linerPanel3.Location = new System.Drawing.Point(0, 0);
            linerPanel3.Name = "linerPanel3";
            linerPanel3.Size = new System.Drawing.Size(518, 35);
            linerPanel3.TabIndex = 15;
            linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel3.UnderlineVisible = false;
            // 
            // label1
            // 
            label1.AutoSize = true;
            linerPanel3.SetHorizontalDock(label1, LinerPanelHorizontalDock.Left);
            label1.Location = new System.Drawing.Point(0, 9);
            label1.Name = "label1";
            label1.Size = new System.Drawing.Size(71, 16);
            label1.TabIndex = 12;
            label1.Text = "||設定名称||";
            linerPanel3.SetVerticalDock(label1, LinerPanelVerticalDock.Center);
            // 
            // linerPanel7
            // 
            linerPanel7.Controls.Add(panel2);
            linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            linerPanel7.Header.FontSize = 0F;
            linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            linerPanel7.Header.Text = "";
            linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            linerPanel7.Header.Visible = false;
            linerPanel7.Header.Width = 150;
            linerPanel7.Location = new System.Drawing.Point(0, 80);
            linerPanel7.Name = "linerPanel7";
            linerPanel7.Size = new System.Drawing.Size(1300, 720);
            linerPanel7.TabIndex = 12;
            linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            linerPanel7.UnderlineVisible = false;
            // 
            // panel6
            // 
            panel6.Dock = System.Windows.Forms.DockStyle.Bottom;
            panel6.Location = new System.Drawing.Point(0, 716);
            panel6.Name = "panel6";
            panel6.Size = new System.Drawing.Size(1300, 84);
            panel6.TabIndex = 13;
            // 
            // SettingPage
            // 
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            Name = "SettingPage";
            Size = new System.Drawing.Size(1400, 800);
            pnlMain.ResumeLayout(false);
            panel2.ResumeLayout(false);
            linerPanel8.ResumeLayout(false);
            linerPanel6.ResumeLayout(false);
            linerPanel5.ResumeLayout(false);
            linerPanel5.PerformLayout();
            linerPanel2.ResumeLayout(false);
            linerPanel2.PerformLayout();
            linerPanel3.ResumeLayout(false);
            linerPanel3.PerformLayout();
            linerPanel7.ResumeLayout(false);
            ResumeLayout(false);
        }

        #endregion
    }

}
