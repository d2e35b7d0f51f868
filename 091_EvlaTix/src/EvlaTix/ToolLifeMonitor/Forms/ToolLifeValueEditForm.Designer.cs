namespace EvlaTix.ToolLifeMonitor.Forms
{
    partial class ToolLifeValueEditForm
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolLifeValueEditForm));
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.btnWrite = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.pnlMaterialPadding2 = new Ralvero.Common.UI.PanelEx();
            this.toolLifeValueDirectCtrl = new EvlaTix.ToolLifeMonitor.Forms.ToolLifeValueDirectCtrl();
            this.toolLifeValueCopyCtrl = new EvlaTix.ToolLifeMonitor.Forms.ToolLifeValueCopyCtrl();
            this.bolDirect = new Ralvero.Common.UI.BoolBox();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnWrite);
            this.pnlMenu.Controls.Add(this.panel1);
            this.pnlMenu.Controls.Add(this.btnCancel);
            this.pnlMenu.Location = new System.Drawing.Point(0, 626);
            this.pnlMenu.Size = new System.Drawing.Size(984, 35);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMain.Controls.Add(this.toolLifeValueDirectCtrl);
            this.pnlMain.Controls.Add(this.toolLifeValueCopyCtrl);
            this.pnlMain.Controls.Add(this.pnlMaterialPadding2);
            this.pnlMain.Controls.Add(this.linerPanel3);
            this.pnlMain.Padding = new System.Windows.Forms.Padding(10);
            this.pnlMain.Size = new System.Drawing.Size(984, 618);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // btnWrite
            // 
            this.btnWrite.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnWrite.BackgroundImage")));
            this.btnWrite.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnWrite.BackgroundSize = 0;
            this.btnWrite.DisabledImage = null;
            this.btnWrite.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnWrite.EnabledImage = null;
            this.btnWrite.FillColor = System.Drawing.Color.Transparent;
            this.btnWrite.FillColor2 = System.Drawing.Color.Transparent;
            this.btnWrite.Location = new System.Drawing.Point(734, 2);
            this.btnWrite.Name = "btnWrite";
            this.btnWrite.Size = new System.Drawing.Size(119, 31);
            this.btnWrite.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnWrite.TabIndex = 5;
            this.btnWrite.Text = "||書き込み||";
            this.btnWrite.UseVisualStyleBackColor = true;
            this.btnWrite.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // panel1
            // 
            this.panel1.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel1.Location = new System.Drawing.Point(853, 2);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 31);
            this.panel1.TabIndex = 4;
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Location = new System.Drawing.Point(863, 2);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(119, 31);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 3;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.panel2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(10, 10);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(964, 50);
            this.linerPanel3.TabIndex = 6;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // pnlMaterialPadding2
            // 
            this.pnlMaterialPadding2.AutoScrollControlIntoView = true;
            this.pnlMaterialPadding2.BackColor = System.Drawing.Color.Transparent;
            this.pnlMaterialPadding2.BorderColor = System.Drawing.Color.Black;
            this.pnlMaterialPadding2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlMaterialPadding2.BorderWidth = 0;
            this.pnlMaterialPadding2.Curvature = 0;
            this.pnlMaterialPadding2.Cutting = 0;
            this.pnlMaterialPadding2.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMaterialPadding2.FillColor = System.Drawing.Color.Transparent;
            this.pnlMaterialPadding2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlMaterialPadding2.FillColor2Position = 0.5F;
            this.pnlMaterialPadding2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlMaterialPadding2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlMaterialPadding2.Location = new System.Drawing.Point(10, 60);
            this.pnlMaterialPadding2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMaterialPadding2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlMaterialPadding2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlMaterialPadding2.MouseWheelEnabled = true;
            this.pnlMaterialPadding2.Name = "pnlMaterialPadding2";
            this.pnlMaterialPadding2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlMaterialPadding2.SeparatorWidth = 1;
            this.pnlMaterialPadding2.ShowHSeparator = true;
            this.pnlMaterialPadding2.ShowVSeparator = false;
            this.pnlMaterialPadding2.Size = new System.Drawing.Size(964, 16);
            this.pnlMaterialPadding2.TabIndex = 7;
            this.pnlMaterialPadding2.UseCurvatureLeftBottom = true;
            this.pnlMaterialPadding2.UseCurvatureLeftTop = true;
            this.pnlMaterialPadding2.UseCurvatureRightBottom = true;
            this.pnlMaterialPadding2.UseCurvatureRightTop = true;
            this.pnlMaterialPadding2.UseCuttingLeftBottom = true;
            this.pnlMaterialPadding2.UseCuttingLeftTop = true;
            this.pnlMaterialPadding2.UseCuttingRightBottom = true;
            this.pnlMaterialPadding2.UseCuttingRightTop = true;
            // 
            // toolLifeValueDirectCtrl
            // 
            this.toolLifeValueDirectCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolLifeValueDirectCtrl.Location = new System.Drawing.Point(10, 76);
            this.toolLifeValueDirectCtrl.Name = "toolLifeValueDirectCtrl";
            this.toolLifeValueDirectCtrl.Size = new System.Drawing.Size(964, 532);
            this.toolLifeValueDirectCtrl.TabIndex = 8;
            this.toolLifeValueDirectCtrl.CtlChange += new System.EventHandler(this.ctrl_Change);
            // 
            // toolLifeValueCopyCtrl
            // 
            this.toolLifeValueCopyCtrl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolLifeValueCopyCtrl.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.toolLifeValueCopyCtrl.Location = new System.Drawing.Point(10, 76);
            this.toolLifeValueCopyCtrl.Name = "toolLifeValueCopyCtrl";
            this.toolLifeValueCopyCtrl.Size = new System.Drawing.Size(964, 532);
            this.toolLifeValueCopyCtrl.TabIndex = 9;
            // 
            // bolDirect
            // 
            this.bolDirect.Dock = System.Windows.Forms.DockStyle.Right;
            this.bolDirect.FalseText = "||寿命をコピー||";
            this.bolDirect.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.bolDirect.IsVertical = false;
            this.bolDirect.Location = new System.Drawing.Point(130, 0);
            this.bolDirect.Name = "bolDirect";
            this.bolDirect.ReversArrange = false;
            this.bolDirect.Size = new System.Drawing.Size(450, 50);
            this.bolDirect.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.bolDirect.TabIndex = 23;
            this.bolDirect.TrueText = "||直接指定||";
            this.bolDirect.Value = true;
            this.bolDirect.ValueChanged += new System.EventHandler(this.ctrl_Change);
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.bolDirect);
            this.linerPanel3.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel2.Location = new System.Drawing.Point(192, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(580, 50);
            this.panel2.TabIndex = 24;
            this.linerPanel3.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // ToolLifeValueEditForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(984, 661);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable;
            this.Name = "ToolLifeValueEditForm";
            this.Text = "||寿命の値設定||";
            this.Load += new System.EventHandler(this.ToolLifeValueConfigForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmButton btnWrite;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.PanelEx pnlMaterialPadding2;
        private ToolLifeValueDirectCtrl toolLifeValueDirectCtrl;
        private ToolLifeValueCopyCtrl toolLifeValueCopyCtrl;
        private Ralvero.Common.UI.BoolBox bolDirect;
        private System.Windows.Forms.Panel panel2;
    }
}
