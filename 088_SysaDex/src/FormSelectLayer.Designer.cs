namespace SysaDex
{
    partial class FormSelectLayer
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormSelectLayer));
            this.labelGuide = new System.Windows.Forms.Label();
            this.groupBoxRobot = new System.Windows.Forms.GroupBox();
            this.checkBoxR1 = new System.Windows.Forms.CheckBox();
            this.checkBoxR2 = new System.Windows.Forms.CheckBox();
            this.checkBoxR3 = new System.Windows.Forms.CheckBox();
            this.checkBoxR4 = new System.Windows.Forms.CheckBox();
            this.checkBoxR5 = new System.Windows.Forms.CheckBox();
            this.checkBoxR6 = new System.Windows.Forms.CheckBox();
            this.groupBoxWork = new System.Windows.Forms.GroupBox();
            this.checkBoxW1 = new System.Windows.Forms.CheckBox();
            this.checkBoxW2 = new System.Windows.Forms.CheckBox();
            this.checkBoxW3 = new System.Windows.Forms.CheckBox();
            this.checkBoxW4 = new System.Windows.Forms.CheckBox();
            this.checkBoxW5 = new System.Windows.Forms.CheckBox();
            this.checkBoxW6 = new System.Windows.Forms.CheckBox();
            this.buttonOK = new System.Windows.Forms.Button();
            this.buttonCancel = new System.Windows.Forms.Button();
            this.groupBoxRobot.SuspendLayout();
            this.groupBoxWork.SuspendLayout();
            this.SuspendLayout();
            // 
            // labelGuide
            // 
            resources.ApplyResources(this.labelGuide, "labelGuide");
            this.labelGuide.Name = "labelGuide";
            // 
            // groupBoxRobot
            // 
            this.groupBoxRobot.Controls.Add(this.checkBoxR1);
            this.groupBoxRobot.Controls.Add(this.checkBoxR2);
            this.groupBoxRobot.Controls.Add(this.checkBoxR3);
            this.groupBoxRobot.Controls.Add(this.checkBoxR4);
            this.groupBoxRobot.Controls.Add(this.checkBoxR5);
            this.groupBoxRobot.Controls.Add(this.checkBoxR6);
            resources.ApplyResources(this.groupBoxRobot, "groupBoxRobot");
            this.groupBoxRobot.Name = "groupBoxRobot";
            this.groupBoxRobot.TabStop = false;
            // 
            // checkBoxR1
            // 
            resources.ApplyResources(this.checkBoxR1, "checkBoxR1");
            this.checkBoxR1.Name = "checkBoxR1";
            this.checkBoxR1.UseVisualStyleBackColor = true;
            // 
            // checkBoxR2
            // 
            resources.ApplyResources(this.checkBoxR2, "checkBoxR2");
            this.checkBoxR2.Name = "checkBoxR2";
            this.checkBoxR2.UseVisualStyleBackColor = true;
            // 
            // checkBoxR3
            // 
            resources.ApplyResources(this.checkBoxR3, "checkBoxR3");
            this.checkBoxR3.Name = "checkBoxR3";
            this.checkBoxR3.UseVisualStyleBackColor = true;
            // 
            // checkBoxR4
            // 
            resources.ApplyResources(this.checkBoxR4, "checkBoxR4");
            this.checkBoxR4.Name = "checkBoxR4";
            this.checkBoxR4.UseVisualStyleBackColor = true;
            // 
            // checkBoxR5
            // 
            resources.ApplyResources(this.checkBoxR5, "checkBoxR5");
            this.checkBoxR5.Name = "checkBoxR5";
            this.checkBoxR5.UseVisualStyleBackColor = true;
            // 
            // checkBoxR6
            // 
            resources.ApplyResources(this.checkBoxR6, "checkBoxR6");
            this.checkBoxR6.Name = "checkBoxR6";
            this.checkBoxR6.UseVisualStyleBackColor = true;
            // 
            // groupBoxWork
            // 
            this.groupBoxWork.Controls.Add(this.checkBoxW1);
            this.groupBoxWork.Controls.Add(this.checkBoxW2);
            this.groupBoxWork.Controls.Add(this.checkBoxW3);
            this.groupBoxWork.Controls.Add(this.checkBoxW4);
            this.groupBoxWork.Controls.Add(this.checkBoxW5);
            this.groupBoxWork.Controls.Add(this.checkBoxW6);
            resources.ApplyResources(this.groupBoxWork, "groupBoxWork");
            this.groupBoxWork.Name = "groupBoxWork";
            this.groupBoxWork.TabStop = false;
            // 
            // checkBoxW1
            // 
            resources.ApplyResources(this.checkBoxW1, "checkBoxW1");
            this.checkBoxW1.Name = "checkBoxW1";
            this.checkBoxW1.UseVisualStyleBackColor = true;
            // 
            // checkBoxW2
            // 
            resources.ApplyResources(this.checkBoxW2, "checkBoxW2");
            this.checkBoxW2.Name = "checkBoxW2";
            this.checkBoxW2.UseVisualStyleBackColor = true;
            // 
            // checkBoxW3
            // 
            resources.ApplyResources(this.checkBoxW3, "checkBoxW3");
            this.checkBoxW3.Name = "checkBoxW3";
            this.checkBoxW3.UseVisualStyleBackColor = true;
            // 
            // checkBoxW4
            // 
            resources.ApplyResources(this.checkBoxW4, "checkBoxW4");
            this.checkBoxW4.Name = "checkBoxW4";
            this.checkBoxW4.UseVisualStyleBackColor = true;
            // 
            // checkBoxW5
            // 
            resources.ApplyResources(this.checkBoxW5, "checkBoxW5");
            this.checkBoxW5.Name = "checkBoxW5";
            this.checkBoxW5.UseVisualStyleBackColor = true;
            // 
            // checkBoxW6
            // 
            resources.ApplyResources(this.checkBoxW6, "checkBoxW6");
            this.checkBoxW6.Name = "checkBoxW6";
            this.checkBoxW6.UseVisualStyleBackColor = true;
            // 
            // buttonOK
            // 
            resources.ApplyResources(this.buttonOK, "buttonOK");
            this.buttonOK.Name = "buttonOK";
            this.buttonOK.UseVisualStyleBackColor = true;
            this.buttonOK.Click += new System.EventHandler(this.buttonOK_Click);
            // 
            // buttonCancel
            // 
            resources.ApplyResources(this.buttonCancel, "buttonCancel");
            this.buttonCancel.Name = "buttonCancel";
            this.buttonCancel.UseVisualStyleBackColor = true;
            this.buttonCancel.Click += new System.EventHandler(this.buttonCancel_Click);
            // 
            // FormSelectLayer
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.buttonCancel);
            this.Controls.Add(this.buttonOK);
            this.Controls.Add(this.labelGuide);
            this.Controls.Add(this.groupBoxWork);
            this.Controls.Add(this.groupBoxRobot);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "FormSelectLayer";
            this.Load += new System.EventHandler(this.FormSelectLayer_Load);
            this.groupBoxRobot.ResumeLayout(false);
            this.groupBoxRobot.PerformLayout();
            this.groupBoxWork.ResumeLayout(false);
            this.groupBoxWork.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label labelGuide;
        private System.Windows.Forms.GroupBox groupBoxRobot;
        private System.Windows.Forms.CheckBox checkBoxR1;
        private System.Windows.Forms.CheckBox checkBoxR2;
        private System.Windows.Forms.CheckBox checkBoxR3;
        private System.Windows.Forms.CheckBox checkBoxR4;
        private System.Windows.Forms.CheckBox checkBoxR5;
        private System.Windows.Forms.CheckBox checkBoxR6;
        private System.Windows.Forms.GroupBox groupBoxWork;
        private System.Windows.Forms.CheckBox checkBoxW1;
        private System.Windows.Forms.CheckBox checkBoxW2;
        private System.Windows.Forms.CheckBox checkBoxW3;
        private System.Windows.Forms.CheckBox checkBoxW4;
        private System.Windows.Forms.CheckBox checkBoxW5;
        private System.Windows.Forms.CheckBox checkBoxW6;
        private System.Windows.Forms.Button buttonOK;
        private System.Windows.Forms.Button buttonCancel;
    }
}
