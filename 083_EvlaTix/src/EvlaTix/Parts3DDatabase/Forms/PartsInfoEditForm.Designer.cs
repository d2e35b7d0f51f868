namespace EvlaTix.Parts3DDatabase.Forms
{
    partial class PartsInfoEditForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;


        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を破棄しない場合はを false。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PartsInfoEditForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnOk = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.txtPartsNum = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.txtPartsName = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.btnMatMenu = new EvlaTix.KMLib.Controls.KmButton();
            this.txtMaterial = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            //
            // pnlMenu
            //
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 118);
            this.pnlMenu.Size = new System.Drawing.Size(525, 40);
            //
            // pnlMain
            //
            this.pnlMain.Controls.Add(this.linerPanel4);
            this.pnlMain.Controls.Add(this.linerPanel3);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Padding = new System.Windows.Forms.Padding(3);
            this.pnlMain.Size = new System.Drawing.Size(525, 110);
            //
            // linerPanel1
            //
            this.linerPanel1.Controls.Add(this.btnOk);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.btnCancel);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(229, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(294, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            //
            // btnOk
            //
            this.btnOk.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnOk.BackgroundImage")));
            this.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnOk.BackgroundSize = 0;
            this.btnOk.DisabledImage = null;
            this.btnOk.EnabledImage = null;
            this.btnOk.FillColor = System.Drawing.Color.Transparent;
            this.btnOk.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnOk, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnOk.Location = new System.Drawing.Point(36, 0);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(124, 36);
            this.btnOk.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "OK";
            this.btnOk.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnOk, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            //
            // panel1
            //
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.panel1.Location = new System.Drawing.Point(160, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            //
            // btnCancel
            //
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new System.Drawing.Point(170, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(124, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            //
            // linerPanel2
            //
            this.linerPanel2.Controls.Add(this.txtPartsNum);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(3, 3);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(519, 35);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            //
            // txtPartsNum
            //
            this.txtPartsNum.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.linerPanel2.SetHorizontalDock(this.txtPartsNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtPartsNum.Location = new System.Drawing.Point(120, 6);
            this.txtPartsNum.Name = "txtPartsNum";
            this.txtPartsNum.ReadOnly = true;
            this.txtPartsNum.Size = new System.Drawing.Size(369, 23);
            this.txtPartsNum.TabIndex = 1;
            this.linerPanel2.SetVerticalDock(this.txtPartsNum, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            //
            // label1
            //
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(120, 35);
            this.label1.TabIndex = 0;
            this.label1.Text = "||品番||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            //
            // linerPanel3
            //
            this.linerPanel3.Controls.Add(this.txtPartsName);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(3, 38);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(519, 35);
            this.linerPanel3.TabIndex = 1;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            //
            // txtPartsName
            //
            this.linerPanel3.SetHorizontalDock(this.txtPartsName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.txtPartsName.Location = new System.Drawing.Point(120, 6);
            this.txtPartsName.Name = "txtPartsName";
            this.txtPartsName.Size = new System.Drawing.Size(369, 23);
            this.txtPartsName.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.txtPartsName, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtPartsName.Validated += new System.EventHandler(this.ctrl_change);
            //
            // label2
            //
            this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(120, 35);
            this.label2.TabIndex = 0;
            this.label2.Text = "||部品名||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            //
            // linerPanel4
            //
            this.linerPanel4.Controls.Add(this.btnMatMenu);
            this.linerPanel4.Controls.Add(this.txtMaterial);
            this.linerPanel4.Controls.Add(this.label3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(3, 73);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(519, 35);
            this.linerPanel4.TabIndex = 2;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            //
            // btnMatMenu
            //
            this.btnMatMenu.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMatMenu.BackgroundImage")));
            this.btnMatMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMatMenu.BackgroundSize = 0;
            this.btnMatMenu.DisabledImage = null;
            this.btnMatMenu.EnabledImage = null;
            this.btnMatMenu.FillColor = System.Drawing.Color.Transparent;
            this.btnMatMenu.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel4.SetHorizontalDock(this.btnMatMenu, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnMatMenu.Image = global::EvlaTix.Parts3DDatabase.Properties.Resources.Menu20;
            this.btnMatMenu.Location = new System.Drawing.Point(489, 2);
            this.btnMatMenu.Name = "btnMatMenu";
            this.btnMatMenu.Size = new System.Drawing.Size(30, 30);
            this.btnMatMenu.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnMatMenu.TabIndex = 2;
            this.btnMatMenu.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnMatMenu, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.btnMatMenu.Click += new System.EventHandler(this.btnMatMenu_Click);
            //
            // txtMaterial
            //
            this.linerPanel4.SetHorizontalDock(this.txtMaterial, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtMaterial.Location = new System.Drawing.Point(120, 6);
            this.txtMaterial.Name = "txtMaterial";
            this.txtMaterial.Size = new System.Drawing.Size(369, 23);
            this.txtMaterial.TabIndex = 1;
            this.linerPanel4.SetVerticalDock(this.txtMaterial, Ralvero.Common.UI.LinerPanelVerticalDock.Middle);
            this.txtMaterial.Validated += new System.EventHandler(this.ctrl_change);
            //
            // label3
            //
            this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(120, 35);
            this.label3.TabIndex = 0;
            this.label3.Text = "||材質||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            //
            // editor
            //
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            //
            // PartsInfoEditForm
            //
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(525, 158);
            this.Name = "PartsInfoEditForm";
            this.Text = "||情報編集||";
            this.Load += new System.EventHandler(this.PartsInfoEditForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.ResumeLayout(false);
        }


        #endregion

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private KMLib.Controls.KmButton btnOk;
        private System.Windows.Forms.Panel panel1;
        private KMLib.Controls.KmButton btnCancel;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.TextBox txtMaterial;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtPartsName;
        private System.Windows.Forms.Label label2;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.TextBox txtPartsNum;
        private System.Windows.Forms.Label label1;
        private KMLib.Controls.KmButton btnMatMenu;
        private Ralvero.Common.UI.Editor editor;
    }
}
