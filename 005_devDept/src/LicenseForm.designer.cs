internal sealed partial class LicenseForm : System.Windows.Forms.Form
{
    private DeployLX.Licensing.v5.GradientPanel infoPanel;
    private DeployLX.Licensing.v5.GradientPanel infoHeaderPanel;
    private DeployLX.Licensing.v5.ShadowLabel infoHeaderLabel;
    private DeployLX.Licensing.v5.GradientPanel captionPanel;
    private DeployLX.Licensing.v5.GradientPanel captionSeparator;
    private DeployLX.Licensing.v5.ShadowLabel captionLabel;
    private DeployLX.Licensing.v5.ShadowLabel subCaptionLabel;
    private DeployLX.Licensing.v5.BufferedPanel contentPanel;
    private DeployLX.Licensing.v5.BufferedPanel mainPanel;
    private DeployLX.Licensing.v5.GradientPanel footerPanel;
    private DeployLX.Licensing.v5.GradientPanel buttonBar;
    private DeployLX.Licensing.v5.SkinnedButton dismissButton;
    private HandCursorPictureBox logoBox;
    
    private void InitializeComponent()
    {
        this.logoBox = new HandCursorPictureBox();
        this.mainPanel = new DeployLX.Licensing.v5.BufferedPanel();
        this.infoPanel = new DeployLX.Licensing.v5.GradientPanel();
        this.infoHeaderPanel = new DeployLX.Licensing.v5.GradientPanel();
        this.infoHeaderLabel = new DeployLX.Licensing.v5.ShadowLabel();
        this.contentPanel = new DeployLX.Licensing.v5.BufferedPanel();
        this.captionPanel = new DeployLX.Licensing.v5.GradientPanel();
        this.subCaptionLabel = new DeployLX.Licensing.v5.ShadowLabel();
        this.captionSeparator = new DeployLX.Licensing.v5.GradientPanel();
        this.captionLabel = new DeployLX.Licensing.v5.ShadowLabel();
        this.footerPanel = new DeployLX.Licensing.v5.GradientPanel();
        this.buttonBar = new DeployLX.Licensing.v5.GradientPanel();
        this.dismissButton = new DeployLX.Licensing.v5.SkinnedButton();
        ((System.ComponentModel.ISupportInitialize)(this.logoBox)).BeginInit();
        this.mainPanel.SuspendLayout();
        this.infoPanel.SuspendLayout();
        this.infoHeaderPanel.SuspendLayout();
        this.captionPanel.SuspendLayout();
        this.footerPanel.SuspendLayout();
        this.buttonBar.SuspendLayout();
        this.SuspendLayout();
        // 
        // bg
        // 
        this.logoBox.BackColor = System.Drawing.Color.Transparent;
        this.logoBox.Location = new System.Drawing.Point(3, 3);
        this.logoBox.Name = "bg";
        this.logoBox.Size = new System.Drawing.Size(134, 27);
        this.logoBox.TabIndex = 1;
        this.logoBox.TabStop = false;
        this.logoBox.Click += new System.EventHandler(this.OnLogoClick);
        this.logoBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
        // 
        // bm
        // 
        this.mainPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.mainPanel.Controls.Add(this.infoPanel);
        this.mainPanel.Controls.Add(this.contentPanel);
        this.mainPanel.Controls.Add(this.captionPanel);
        this.mainPanel.Controls.Add(this.footerPanel);
        this.mainPanel.Dock = System.Windows.Forms.DockStyle.Fill;
        this.mainPanel.Location = new System.Drawing.Point(0, 0);
        this.mainPanel.Name = "bm";
        this.mainPanel.Size = new System.Drawing.Size(684, 463);
        this.mainPanel.TabIndex = 0;
        // 
        // bdw
        // 
        this.infoPanel.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom 
                        | System.Windows.Forms.AnchorStyles.Left))));
        this.infoPanel.SetEndColor(System.Drawing.Color.FromArgb(183, 213, 251));
        this.infoPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.infoPanel.Controls.Add(this.infoHeaderPanel);
        this.infoPanel.SetAngle(135F);
        this.infoPanel.Location = new System.Drawing.Point(0, 401);
        this.infoPanel.Name = "bdw";
        this.infoPanel.Size = new System.Drawing.Size(170, 19);
        this.infoPanel.TabIndex = 5;
        // 
        // bdx
        // 
        this.infoHeaderPanel.SetEndColor(System.Drawing.Color.FromArgb(55, 88, 148));
        this.infoHeaderPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.infoHeaderPanel.Controls.Add(this.infoHeaderLabel);
        this.infoHeaderPanel.SetStartPoint(new System.Drawing.Point(140, 0));
        this.infoHeaderPanel.SetEndPoint(new System.Drawing.Point(25, 0));
        this.infoHeaderPanel.Location = new System.Drawing.Point(0, 1);
        this.infoHeaderPanel.Name = "bdx";
        this.infoHeaderPanel.Size = new System.Drawing.Size(170, 20);
        this.infoHeaderPanel.TabIndex = 1;
        // 
        // bep
        // 
        this.infoHeaderLabel.ForeColor = System.Drawing.Color.White;
        this.infoHeaderLabel.Location = new System.Drawing.Point(7, 1);
        this.infoHeaderLabel.Name = "bep";
        this.infoHeaderLabel.Size = new System.Drawing.Size(90, 15);
        this.infoHeaderLabel.TabIndex = 1;
        this.infoHeaderLabel.Text = "Abort";
        this.infoHeaderLabel.SetThemeFont(DeployLX.Licensing.v5.ThemeFont.Bold);
        // 
        // aq
        // 
        this.contentPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.contentPanel.Dock = System.Windows.Forms.DockStyle.Fill;
        this.contentPanel.Location = new System.Drawing.Point(0, 59);
        this.contentPanel.Name = "aq";
        this.contentPanel.Size = new System.Drawing.Size(684, 362);
        this.contentPanel.TabIndex = 0;
        // 
        // aj
        // 
        this.captionPanel.BackColor = System.Drawing.Color.FromArgb(1, 53, 103);
        this.captionPanel.SetEndColor(System.Drawing.Color.FromArgb(1, 36, 71));
        this.captionPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.captionPanel.Controls.Add(this.subCaptionLabel);
        this.captionPanel.Controls.Add(this.captionSeparator);
        this.captionPanel.Controls.Add(this.captionLabel);
        this.captionPanel.Dock = System.Windows.Forms.DockStyle.Top;
        this.captionPanel.SetAngle(90F);
        this.captionPanel.SetStartPoint(new System.Drawing.Point(0, 10));
        this.captionPanel.SetStyle(DeployLX.Licensing.v5.GradientStyle.Reflected);
        this.captionPanel.Location = new System.Drawing.Point(0, 0);
        this.captionPanel.Name = "aj";
        this.captionPanel.Size = new System.Drawing.Size(684, 59);
        this.captionPanel.TabIndex = 1;
        this.captionPanel.Visible = false;
        // 
        // bdr
        // 
        this.subCaptionLabel.ForeColor = System.Drawing.Color.White;
        this.subCaptionLabel.Location = new System.Drawing.Point(18, 29);
        this.subCaptionLabel.Name = "bdr";
        this.subCaptionLabel.Size = new System.Drawing.Size(660, 23);
        this.subCaptionLabel.TabIndex = 1;
        // 
        // bdq
        // 
        this.captionSeparator.BackColor = System.Drawing.Color.FromArgb(64, 105, 174);
        this.captionSeparator.SetEndColor(System.Drawing.Color.FromArgb(183, 213, 251));
        this.captionSeparator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.captionSeparator.Dock = System.Windows.Forms.DockStyle.Bottom;
        this.captionSeparator.SetStyle(DeployLX.Licensing.v5.GradientStyle.Reflected);
        this.captionSeparator.Location = new System.Drawing.Point(0, 57);
        this.captionSeparator.Name = "bdq";
        this.captionSeparator.Size = new System.Drawing.Size(684, 2);
        this.captionSeparator.TabIndex = 0;
        // 
        // beo
        // 
        this.captionLabel.ForeColor = System.Drawing.Color.White;
        this.captionLabel.Location = new System.Drawing.Point(9, 8);
        this.captionLabel.Name = "beo";
        this.captionLabel.Size = new System.Drawing.Size(669, 30);
        this.captionLabel.TabIndex = 0;
        this.captionLabel.SetThemeFont(DeployLX.Licensing.v5.ThemeFont.Header);
        // 
        // bg
        // 
        this.footerPanel.BackColor = System.Drawing.Color.White;
        this.footerPanel.SetEndColor(System.Drawing.Color.FromArgb(204, 204, 220));
        this.footerPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.footerPanel.Controls.Add(this.buttonBar);
        this.footerPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
        this.footerPanel.SetAngle(90F);
        this.footerPanel.Location = new System.Drawing.Point(0, 421);
        this.footerPanel.Name = "bg";
        this.footerPanel.Size = new System.Drawing.Size(684, 42);
        this.footerPanel.TabIndex = 0;
        // 
        // bh
        // 
        this.buttonBar.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top 
                        | System.Windows.Forms.AnchorStyles.Left) 
                        | System.Windows.Forms.AnchorStyles.Right))));
        this.buttonBar.BackColor = System.Drawing.Color.FromArgb(204, 204, 220);
        this.buttonBar.SetEndColor(System.Drawing.Color.White);
        this.buttonBar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.buttonBar.Controls.Add(this.dismissButton);
        this.buttonBar.SetAngle(-90F);
        this.buttonBar.Location = new System.Drawing.Point(0, 5);
        this.buttonBar.Name = "bh";
        this.buttonBar.Size = new System.Drawing.Size(684, 32);
        this.buttonBar.TabIndex = 0;
        // 
        // bs
        // 
        this.dismissButton.SetThemed(false);
        this.dismissButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
        this.dismissButton.Location = new System.Drawing.Point(6, 4);
        this.dismissButton.Name = "bs";
        this.dismissButton.SetGlass(false);
        this.dismissButton.Size = new System.Drawing.Size(24, 24);
        this.dismissButton.TabIndex = 0;
        this.dismissButton.UseVisualStyleBackColor = true;
        this.dismissButton.Visible = false;
        this.dismissButton.Click += new System.EventHandler(this.OnDismissButtonClick);
        // 
        // aa
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
        this.AutoSize = true;
        this.ClientSize = new System.Drawing.Size(684, 463);
        this.Controls.Add(this.mainPanel);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
        this.KeyPreview = true;
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "aa";
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.OnFormKeyDown);
        this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.OnFormKeyUp);
        ((System.ComponentModel.ISupportInitialize)(this.logoBox)).EndInit();
        this.mainPanel.ResumeLayout(false);
        this.infoPanel.ResumeLayout(false);
        this.infoHeaderPanel.ResumeLayout(false);
        this.captionPanel.ResumeLayout(false);
        this.footerPanel.ResumeLayout(false);
        this.buttonBar.ResumeLayout(false);
        this.ResumeLayout(false);
    }
}
