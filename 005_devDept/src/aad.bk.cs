/// <summary>
/// Licensing form for an activation limit. InitializeComponent lays out a title, a description and
/// an optional warning block inside the base form's content panel. Initialize wires a button to
/// close the form with success. Populate fills the text from the license context and stacks bullet
/// labels under the description through AddBulletLabel, which keeps a running vertical offset in
/// labelOffset; bullets therefore appear in call order.
/// </summary>
internal sealed class ActivationDialog : global::LicenseFormBase
{
    private bool showWarning;
    private global::DeployLX.Licensing.v5.ShadowLabel descriptionLabel;
    private global::DeployLX.Licensing.v5.ShadowLabel warningLabel;
    private global::DeployLX.Licensing.v5.ShadowLabel warningTitleLabel;
    private global::DeployLX.Licensing.v5.BufferedPictureBox warningIcon;
    private global::DeployLX.Licensing.v5.ShadowLabel titleLabel;
    private int labelOffset;

    public ActivationDialog(global::DeployLX.Licensing.v5.ActivationLimit limit, bool showWarning)
      : base((global::DeployLX.Licensing.v5.Limit)limit)
    {
        // InitializeComponent must run first, because the warning controls it creates are used on
        // the next lines; the flag is also kept so Populate fills the warning only when it is
        // shown.
        this.InitializeComponent();
        this.warningIcon.Visible = showWarning;
        this.warningLabel.Visible = showWarning;
        this.showWarning = showWarning;
        this.warningTitleLabel.Visible = showWarning;
    }

    protected override void Dispose(bool disposing)
    {
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this.titleLabel = new global::DeployLX.Licensing.v5.ShadowLabel();
        this.descriptionLabel = new global::DeployLX.Licensing.v5.ShadowLabel();
        this.warningLabel = new global::DeployLX.Licensing.v5.ShadowLabel();
        this.warningTitleLabel = new global::DeployLX.Licensing.v5.ShadowLabel();
        this.warningIcon = new global::DeployLX.Licensing.v5.BufferedPictureBox();
        this.ContentPanel.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)this.warningIcon).BeginInit();
        this.SuspendLayout();
        this.SidePanel.Location = new global::System.Drawing.Point(0, 0);
        this.SidePanel.Size = new global::System.Drawing.Size(170, 421);
        this.descriptionLabel.Location = new global::System.Drawing.Point(16, 50);
        this.descriptionLabel.Name = global::StringTable.GetString(-510151730);
        this.descriptionLabel.Size = new global::System.Drawing.Size(482, 151);
        this.descriptionLabel.TabIndex = 2;
        this.descriptionLabel.SetThemeFont(global::DeployLX.Licensing.v5.ThemeFont.Medium);
        this.warningLabel.Location = new global::System.Drawing.Point(38, 356);
        this.warningLabel.Name = global::StringTable.GetString(-510151717);
        this.warningLabel.Size = new global::System.Drawing.Size(463, 52);
        this.warningLabel.TabIndex = 2;
        this.warningTitleLabel.Location = new global::System.Drawing.Point(38, 337);
        this.warningTitleLabel.Name = global::StringTable.GetString(-510151886);
        this.warningTitleLabel.Size = new global::System.Drawing.Size(463, 19);
        this.warningTitleLabel.TabIndex = 1;
        this.warningTitleLabel.Text = global::StringTable.GetString(-510151921);
        this.warningIcon.BackColor = global::System.Drawing.Color.Transparent;
        this.warningIcon.BackgroundImageLayout = global::System.Windows.Forms.ImageLayout.None;
        this.warningIcon.Location = new global::System.Drawing.Point(16, 340);
        this.warningIcon.Name = global::StringTable.GetString(-510151818);
        this.warningIcon.SetBuffered(false);
        this.warningIcon.Size = new global::System.Drawing.Size(16, 16);
        this.warningIcon.TabIndex = 3;
        this.warningIcon.TabStop = false;
        this.titleLabel.Location = new global::System.Drawing.Point(14, 16);
        this.titleLabel.Name = global::StringTable.GetString(-510151340);
        this.titleLabel.Size = new global::System.Drawing.Size(482, 34);
        this.titleLabel.TabIndex = 1;
        this.titleLabel.Text = global::StringTable.GetString(-510151697);
        this.titleLabel.SetThemeColors(new string[] { global::StringTable.GetString(-510151551), global::StringTable.GetString(-510151526) });
        this.ContentPanel.Controls.Add(this.warningIcon);
        this.ContentPanel.Controls.Add(this.warningLabel);
        this.ContentPanel.Controls.Add(this.descriptionLabel);
        this.ContentPanel.Controls.Add(this.warningTitleLabel);
        this.ContentPanel.Controls.Add(this.titleLabel);
        this.ContentPanel.Location = new global::System.Drawing.Point(170, 0);
        this.ContentPanel.Size = new global::System.Drawing.Size(514, 421);
        this.AutoScaleDimensions = new global::System.Drawing.SizeF(96f, 96f);
        this.SetTitle(global::StringTable.GetString(-510151870));
        this.Name = global::StringTable.GetString(-510152032);
        this.ContentPanel.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)this.warningIcon).EndInit();
        this.ResumeLayout(false);
    }

    protected internal override void Initialize()
    {
        // Attaches the click handler to the button found by this string-table key, then refreshes
        // button states.
        this.FindButton(global::StringTable.GetString(-510151747)).Click += new global::System.EventHandler(this.OnContinueClick);
        this.UpdateButtons();
    }

    protected internal override void Populate(global::SecureLicenseContext context)
    {
        this.descriptionLabel.Text = global::ReportHelper.FormatMessage(global::StringTable.GetString(-510152058), new object[1]
        {
        context.GetClientConfig().GetApplicationName()
        });
        // Cast back to ActivationLimit, the type the constructor handed to the base form, for the
        // warning text and the deactivation check.
        global::DeployLX.Licensing.v5.ActivationLimit activationLimit = this.GetLimit() as global::DeployLX.Licensing.v5.ActivationLimit;
        if (this.showWarning)
        {
            this.warningIcon.Image = global::ImageResources2.GetWarning();
            this.warningLabel.Text = global::DeployLX.Licensing.v5.ActivationLimit.BuildDescription(activationLimit, context);
        }
        this.AddBulletLabel(global::ReportHelper.FormatMessage(global::StringTable.GetString(-510151962), new object[0]));
        this.AddBulletLabel(global::ReportHelper.FormatMessage(global::StringTable.GetString(-510151994), new object[0]));
        this.AddBulletLabel(global::ReportHelper.FormatMessage(global::StringTable.GetString(-510152153), new object[0]));
        // The fourth bullet is added only when the limit reports that it can be deactivated.
        if (!activationLimit.GetCanDeactivate())
            return;
        this.AddBulletLabel(global::ReportHelper.FormatMessage(global::StringTable.GetString(-510152191), new object[0]));
    }

    private void AddBulletLabel(string text)
    {
        global::DeployLX.Licensing.v5.ShadowLabel shadowLabel = new global::DeployLX.Licensing.v5.ShadowLabel()
        {
        Image = global::ImageResources2.GetButton()
       ,
        BackColor = global::System.Drawing.Color.Transparent,
        ForeColor = this.GetThemeColor(global::System.Drawing.Color.White, global::StringTable.GetString(-510151526), new string[0]),
        AutoSize = true,
        Text = text,
        TextAlign = global::System.Drawing.ContentAlignment.TopLeft
        };
        shadowLabel.SetShadowOffset(new global::System.Drawing.Point(0, -1));
        // Each bullet starts labelOffset pixels below the description's bottom edge at x 16; its
        // allowed width is the panel width minus 62.
        shadowLabel.SetBounds(16, this.descriptionLabel.Bottom + this.labelOffset, this.ContentPanel.Width - 62, 0);
        this.ContentPanel.Controls.Add(shadowLabel);
        // A label that auto-sized wider than allowed is fixed at that width with twice its
        // one-line height. With the 514-pixel panel, a label auto-sized to 600 by 15 becomes 452
        // by 30.
        if (shadowLabel.Width > this.ContentPanel.Width - 62)
        {
            int height = shadowLabel.Height;
            shadowLabel.AutoSize = false;
            shadowLabel.Height = height * 2;
            shadowLabel.Width = this.ContentPanel.Width - 62;
        }
        // Moves the offset down by the final height plus a 4-pixel gap; after a 15-pixel label the
        // next bullet starts 19 pixels lower.
        this.labelOffset += shadowLabel.Height + 4;
    }

    private void OnContinueClick(object sender, global::System.EventArgs e)
    {
        this.CloseWithResult(global::ActionResult.Success);
    }

    /// <summary>
    /// The base fonts are applied first and then overridden for the title and the warning title.
    /// </summary>
    protected internal override void ApplyFonts()
    {
        base.ApplyFonts();
        this.titleLabel.Font = this.GetTheme().GetTitleFont();
        this.warningTitleLabel.Font = this.CurrentTheme.GetBoldFont();
    }
}
