namespace EvlaTix.AbnormalDetectionAiPlugin.Results
{
    partial class OkAndSimulatedThresholdCalcItemConfigEditor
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

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(OkAndSimulatedThresholdCalcItemConfigEditor));
            this.caption = new Ralvero.Common.UI.Caption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.lblChangeLevel = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.trackChangeLevel = new Ralvero.Common.UI.MultiTrackBar();
            this.chkUse = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // caption
            // 
            this.caption.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption.Location = new System.Drawing.Point(0, 0);
            this.caption.Name = "caption";
            this.caption.Size = new System.Drawing.Size(755, 30);
            this.caption.Style = Ralvero.Common.UI.CaptionStyle.Default;
            this.caption.TabIndex = 0;
            this.caption.TabStop = false;
            this.caption.Text = "***";
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.lblChangeLevel);
            this.linerPanel1.Controls.Add(this.panel2);
            this.linerPanel1.Controls.Add(this.trackChangeLevel);
            this.linerPanel1.Controls.Add(this.chkUse);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 30);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(755, 30);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // lblChangeLevel
            // 
            this.linerPanel1.SetHorizontalDock(this.lblChangeLevel, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblChangeLevel.Location = new System.Drawing.Point(210, 0);
            this.lblChangeLevel.Name = "lblChangeLevel";
            this.lblChangeLevel.Size = new System.Drawing.Size(545, 30);
            this.lblChangeLevel.TabIndex = 4;
            this.lblChangeLevel.Text = "***";
            this.lblChangeLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.SetVerticalDock(this.lblChangeLevel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel2
            // 
            this.linerPanel1.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel2.Location = new System.Drawing.Point(200, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(10, 30);
            this.panel2.TabIndex = 5;
            this.linerPanel1.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // trackChangeLevel
            // 
            this.linerPanel1.SetHorizontalDock(this.trackChangeLevel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.trackChangeLevel.ItemCount = 1;
            this.trackChangeLevel.Location = new System.Drawing.Point(140, 2);
            this.trackChangeLevel.Maximum = 2D;
            this.trackChangeLevel.Minimum = 0D;
            this.trackChangeLevel.Name = "trackChangeLevel";
            this.trackChangeLevel.Size = new System.Drawing.Size(60, 26);
            this.trackChangeLevel.Step = 1D;
            this.trackChangeLevel.TabIndex = 3;
            this.linerPanel1.SetVerticalDock(this.trackChangeLevel, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.trackChangeLevel.Scroll += new System.EventHandler<Ralvero.Common.UI.TrackBarScrollEventArgs>(this.trackChangeLevel_Scroll);
            // 
            // chkUse
            // 
            this.chkUse.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkUse.BackgroundImage")));
            this.chkUse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkUse.FillColor = System.Drawing.Color.Transparent;
            this.chkUse.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.chkUse, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.chkUse.Location = new System.Drawing.Point(20, 0);
            this.chkUse.Name = "chkUse";
            this.chkUse.PressColorRate = 80;
            this.chkUse.Size = new System.Drawing.Size(120, 30);
            this.chkUse.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.chkUse.TabIndex = 1;
            this.chkUse.Text = "||使用||";
            this.chkUse.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.chkUse, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.chkUse.CheckedChanged += new System.EventHandler(this.chkUse_CheckedChanged);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(20, 30);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // OkAndSimulatedThresholdCalcItemConfigEditor
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.linerPanel1);
            this.Controls.Add(this.caption);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "OkAndSimulatedThresholdCalcItemConfigEditor";
            this.Size = new System.Drawing.Size(755, 75);
            this.Load += new System.EventHandler(this.OkAndSimulatedThresholdCalcItemConfigEditor_Load);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.Caption caption;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.MultiTrackBar trackChangeLevel;
        private EvlaTix.KMLib.Controls.KmCheckBox chkUse;
        private System.Windows.Forms.Label lblChangeLevel;
        private System.Windows.Forms.Panel panel2;
    }
}
