namespace RobotRemoteControl.MyForm
{
    partial class FormLcdBackgroundColorSetting
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FormLcdBackgroundColorSetting));
            this.NormalBackgroundColorSetting = new System.Windows.Forms.Label();
            this.MonitorBackgroundColorSetting = new System.Windows.Forms.Label();
            this.OverRideBackgroundSetting = new System.Windows.Forms.Label();
            this.PictureBoxNormalBackgroundColorSetting = new System.Windows.Forms.PictureBox();
            this.PictureBoxMonitorBackgroundColorSetting = new System.Windows.Forms.PictureBox();
            this.PictureBoxOverRideBackgroundColorSetting = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBoxNormalBackgroundColorSetting)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBoxMonitorBackgroundColorSetting)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBoxOverRideBackgroundColorSetting)).BeginInit();
            this.SuspendLayout();
            // 
            // NormalBackgroundColorSetting
            // 
            resources.ApplyResources(this.NormalBackgroundColorSetting, "NormalBackgroundColorSetting");
            this.NormalBackgroundColorSetting.Name = "NormalBackgroundColorSetting";
            // 
            // MonitorBackgroundColorSetting
            // 
            resources.ApplyResources(this.MonitorBackgroundColorSetting, "MonitorBackgroundColorSetting");
            this.MonitorBackgroundColorSetting.Name = "MonitorBackgroundColorSetting";
            // 
            // OverRideBackgroundSetting
            // 
            resources.ApplyResources(this.OverRideBackgroundSetting, "OverRideBackgroundSetting");
            this.OverRideBackgroundSetting.Name = "OverRideBackgroundSetting";
            // 
            // PictureBoxNormalBackgroundColorSetting
            // 
            this.PictureBoxNormalBackgroundColorSetting.BackColor = System.Drawing.Color.Black;
            this.PictureBoxNormalBackgroundColorSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            resources.ApplyResources(this.PictureBoxNormalBackgroundColorSetting, "PictureBoxNormalBackgroundColorSetting");
            this.PictureBoxNormalBackgroundColorSetting.Name = "PictureBoxNormalBackgroundColorSetting";
            this.PictureBoxNormalBackgroundColorSetting.TabStop = false;
            this.PictureBoxNormalBackgroundColorSetting.Click += new System.EventHandler(this.PictureBoxColorSetting_Click);
            // 
            // PictureBoxMonitorBackgroundColorSetting
            // 
            this.PictureBoxMonitorBackgroundColorSetting.BackColor = System.Drawing.Color.Lime;
            this.PictureBoxMonitorBackgroundColorSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            resources.ApplyResources(this.PictureBoxMonitorBackgroundColorSetting, "PictureBoxMonitorBackgroundColorSetting");
            this.PictureBoxMonitorBackgroundColorSetting.Name = "PictureBoxMonitorBackgroundColorSetting";
            this.PictureBoxMonitorBackgroundColorSetting.TabStop = false;
            this.PictureBoxMonitorBackgroundColorSetting.Click += new System.EventHandler(this.PictureBoxColorSetting_Click);
            // 
            // PictureBoxOverRideBackgroundColorSetting
            // 
            this.PictureBoxOverRideBackgroundColorSetting.BackColor = System.Drawing.Color.Blue;
            this.PictureBoxOverRideBackgroundColorSetting.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            resources.ApplyResources(this.PictureBoxOverRideBackgroundColorSetting, "PictureBoxOverRideBackgroundColorSetting");
            this.PictureBoxOverRideBackgroundColorSetting.Name = "PictureBoxOverRideBackgroundColorSetting";
            this.PictureBoxOverRideBackgroundColorSetting.TabStop = false;
            this.PictureBoxOverRideBackgroundColorSetting.Click += new System.EventHandler(this.PictureBoxColorSetting_Click);
            // 
            // FormLcdBackgroundColorSetting
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.PictureBoxOverRideBackgroundColorSetting);
            this.Controls.Add(this.PictureBoxMonitorBackgroundColorSetting);
            this.Controls.Add(this.PictureBoxNormalBackgroundColorSetting);
            this.Controls.Add(this.OverRideBackgroundSetting);
            this.Controls.Add(this.MonitorBackgroundColorSetting);
            this.Controls.Add(this.NormalBackgroundColorSetting);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.Name = "FormLcdBackgroundColorSetting";
            this.Shown += new System.EventHandler(this.FormLcdBackgroundColorSetting_Shown);
            ((System.ComponentModel.ISupportInitialize)(this.PictureBoxNormalBackgroundColorSetting)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBoxMonitorBackgroundColorSetting)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBoxOverRideBackgroundColorSetting)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.Label NormalBackgroundColorSetting;
        private System.Windows.Forms.Label MonitorBackgroundColorSetting;
        private System.Windows.Forms.Label OverRideBackgroundSetting;
        private System.Windows.Forms.PictureBox PictureBoxNormalBackgroundColorSetting;
        private System.Windows.Forms.PictureBox PictureBoxMonitorBackgroundColorSetting;
        private System.Windows.Forms.PictureBox PictureBoxOverRideBackgroundColorSetting;
    }
}
