namespace EvlaTix.HighSpeedSamplingPlugin.Edit
{
    partial class EnabledSwitchForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナーで生成されたコード

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(EnabledSwitchForm));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnSave = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.bolMeasEnabled = new Ralvero.Common.UI.BoolBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.bolThresholdEnabled = new Ralvero.Common.UI.BoolBox();
            this.label2 = new System.Windows.Forms.Label();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.bolMacroValueFeedback = new Ralvero.Common.UI.BoolBox();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new System.Drawing.Point(0, 159);
            this.pnlMenu.Size = new System.Drawing.Size(543, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel4);
            this.pnlMain.Controls.Add(this.linerPanel3);
            this.pnlMain.Controls.Add(this.linerPanel5);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Size = new System.Drawing.Size(543, 151);
            // 
            // linerPanel1
            // 
            this.linerPanel1.AlwaysCalcHorizontalSize = false;
            this.linerPanel1.AlwaysCalcVerticalSize = false;
            this.linerPanel1.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel1.Controls.Add(this.btnSave);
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
            this.linerPanel1.Location = new System.Drawing.Point(239, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(302, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnSave
            // 
            this.btnSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSave.BackgroundImage")));
            this.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSave.BackgroundSize = 0;
            this.btnSave.DisabledImage = null;
            this.btnSave.EnabledImage = null;
            this.btnSave.FillColor = System.Drawing.Color.Transparent;
            this.btnSave.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSave.Location = new System.Drawing.Point(52, 0);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(120, 36);
            this.btnSave.Style = Ralvero.Common.UI.ButtonStyle.Pattern;
            this.btnSave.TabIndex = 1;
            this.btnSave.Text = "||保存||";
            this.btnSave.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnSave, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(172, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(10, 36);
            this.panel1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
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
            this.linerPanel1.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnCancel.Location = new System.Drawing.Point(182, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(120, 36);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Pattern;
            this.btnCancel.TabIndex = 0;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // linerPanel2
            // 
            this.linerPanel2.AlwaysCalcHorizontalSize = false;
            this.linerPanel2.AlwaysCalcVerticalSize = false;
            this.linerPanel2.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel2.Controls.Add(this.bolMeasEnabled);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel2.Size = new System.Drawing.Size(543, 40);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // bolMeasEnabled
            // 
            this.bolMeasEnabled.FalseText = "||無効||";
            this.linerPanel2.SetHorizontalDock(this.bolMeasEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.bolMeasEnabled.IsVertical = false;
            this.bolMeasEnabled.Location = new System.Drawing.Point(232, 3);
            this.bolMeasEnabled.Name = "bolMeasEnabled";
            this.bolMeasEnabled.ReversArrange = false;
            this.bolMeasEnabled.Size = new System.Drawing.Size(308, 34);
            this.bolMeasEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.OnOff;
            this.bolMeasEnabled.TabIndex = 1;
            this.bolMeasEnabled.TrueText = "||有効||";
            this.bolMeasEnabled.Value = true;
            this.linerPanel2.SetVerticalDock(this.bolMeasEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.bolMeasEnabled.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label1
            // 
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label1.Location = new System.Drawing.Point(3, 3);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(229, 34);
            this.label1.TabIndex = 0;
            this.label1.Text = "||高サンプリング測定||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel3
            // 
            this.linerPanel3.AlwaysCalcHorizontalSize = false;
            this.linerPanel3.AlwaysCalcVerticalSize = false;
            this.linerPanel3.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel3.Controls.Add(this.bolThresholdEnabled);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 80);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel3.Size = new System.Drawing.Size(543, 40);
            this.linerPanel3.TabIndex = 1;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // bolThresholdEnabled
            // 
            this.bolThresholdEnabled.FalseText = "||無効||";
            this.linerPanel3.SetHorizontalDock(this.bolThresholdEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.bolThresholdEnabled.IsVertical = false;
            this.bolThresholdEnabled.Location = new System.Drawing.Point(232, 3);
            this.bolThresholdEnabled.Name = "bolThresholdEnabled";
            this.bolThresholdEnabled.ReversArrange = false;
            this.bolThresholdEnabled.Size = new System.Drawing.Size(308, 34);
            this.bolThresholdEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.OnOff;
            this.bolThresholdEnabled.TabIndex = 1;
            this.bolThresholdEnabled.TrueText = "||有効||";
            this.bolThresholdEnabled.Value = true;
            this.linerPanel3.SetVerticalDock(this.bolThresholdEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.bolThresholdEnabled.Validated += new System.EventHandler(this.ctrl_Change);
            // 
            // label2
            // 
            this.linerPanel3.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(3, 3);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(229, 34);
            this.label2.TabIndex = 0;
            this.label2.Text = "||閾値判定||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel4
            // 
            this.linerPanel4.AlwaysCalcHorizontalSize = false;
            this.linerPanel4.AlwaysCalcVerticalSize = false;
            this.linerPanel4.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel4.Controls.Add(this.label3);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 120);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Padding = new System.Windows.Forms.Padding(10, 3, 3, 3);
            this.linerPanel4.Size = new System.Drawing.Size(543, 20);
            this.linerPanel4.TabIndex = 2;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.label3.Location = new System.Drawing.Point(10, 3);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(530, 14);
            this.label3.TabIndex = 0;
            this.label3.Text = "||*閾値判定を無効にした場合はすべての判定が行われなくなります||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            // 
            // linerPanel5
            // 
            this.linerPanel5.AlwaysCalcHorizontalSize = false;
            this.linerPanel5.AlwaysCalcVerticalSize = false;
            this.linerPanel5.BackColor = System.Drawing.Color.Transparent;
            this.linerPanel5.Controls.Add(this.bolMacroValueFeedback);
            this.linerPanel5.Controls.Add(this.label4);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 40);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Padding = new System.Windows.Forms.Padding(3);
            this.linerPanel5.Size = new System.Drawing.Size(543, 40);
            this.linerPanel5.TabIndex = 3;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // bolMacroValueFeedback
            // 
            this.bolMacroValueFeedback.FalseText = "||無効||";
            this.linerPanel5.SetHorizontalDock(this.bolMacroValueFeedback, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.bolMacroValueFeedback.IsVertical = false;
            this.bolMacroValueFeedback.Location = new System.Drawing.Point(232, 3);
            this.bolMacroValueFeedback.Name = "bolMacroValueFeedback";
            this.bolMacroValueFeedback.ReversArrange = false;
            this.bolMacroValueFeedback.Size = new System.Drawing.Size(308, 34);
            this.bolMacroValueFeedback.Style = Ralvero.Common.UI.BoolBoxStyle.OnOff;
            this.bolMacroValueFeedback.TabIndex = 1;
            this.bolMacroValueFeedback.TrueText = "||有効||";
            this.bolMacroValueFeedback.Value = true;
            this.linerPanel5.SetVerticalDock(this.bolMacroValueFeedback, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // label4
            // 
            this.linerPanel5.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label4.Location = new System.Drawing.Point(3, 3);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(229, 34);
            this.label4.TabIndex = 0;
            this.label4.Text = "||測定開始終了のマクロ変数書込||";
            this.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // EnabledSwitchForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(9F, 16F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(543, 199);
            this.Name = "EnabledSwitchForm";
            this.Text = "||有効/無効切替||";
            this.Load += new System.EventHandler(this.EnabledSwitchForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel5.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
