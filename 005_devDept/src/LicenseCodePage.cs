/*
 * A license form page where the user types an upgrade code for a SecureLicense. OnSessionChanged
 * sets up the code box from the license's UpgradeLimit entries, and OnReset adds Cancel and OK
 * buttons. OK runs ValidateCode: it asks the limit host for a matching UpgradeLimit and checks the
 * code. On success it stores the code in the context's option properties and reports Success.
 * Cancel reports Failure. FillActivatedKey fills an empty box with an activated key from the
 * context, both when the page is shown and when its accept button is focused while active.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DeployLX.Licensing.v5;

internal sealed class LicenseCodePage : LicenseFormBase {
    private ILimitHost2 limitHost;
    private Button okButton;
    private ShadowLabel titleLabel;
    private SkinnedPanel codePanel;
    private LicenseCodeTextBox codeTextBox;
    private ThemeLabel codeLabel;
    private ShadowLabel messageLabel;
    private SecureLicense license;

    /// <summary>
    /// Both arguments are checked for null before any control is built. The page passes a null
    /// Limit to its base.
    /// </summary>
    public LicenseCodePage(SecureLicense license, ILimitHost2 limitHost) : base((Limit)null) {
        Guard.ArgumentNotNull(license, StringTable.GetString(-510134735));
        Guard.ArgumentNotNull(limitHost, StringTable.GetString(-510190511));
        InitializeComponent();
        this.limitHost = limitHost;
        this.license = license;
    }

    protected override void Dispose(bool disposing) {
        base.Dispose(disposing);
    }

    private void InitializeComponent() {
        titleLabel = new ShadowLabel();
        codePanel = new SkinnedPanel();
        codeLabel = new ThemeLabel();
        codeTextBox = new LicenseCodeTextBox();
        messageLabel = new ShadowLabel();
        bodyPanel.SuspendLayout();
        codePanel.SuspendLayout();
        this.SuspendLayout();
        // 
        // sidePanel
        // 
        sidePanel.Location = new Point(0, 0);
        sidePanel.Size = new Size(170, 421);
        sidePanel.TabIndex = 0;
        // 
        // bodyPanel
        // 
        bodyPanel.Controls.Add(messageLabel);
        bodyPanel.Controls.Add(codePanel);
        bodyPanel.Controls.Add(titleLabel);
        bodyPanel.Location = new Point(170, 0);
        bodyPanel.Size = new Size(514, 421);
        // 
        // titleLabel
        // 
        titleLabel.Location = new Point(14, 16);
        titleLabel.Name = StringTable.GetString(-510189655);
        titleLabel.Size = new Size(482, 34);
        titleLabel.TabIndex = 0;
        titleLabel.Text = StringTable.GetString(-510189691);
        titleLabel.SetThemeFont(new string[] { StringTable.GetString(-510151551), StringTable.GetString(-510151526) });
        // 
        // codePanel
        // 
        codePanel.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
        codePanel.BackColor = Color.Transparent;
        codePanel.BackgroundImageLayout = ImageLayout.None;
        codePanel.Controls.Add(codeLabel);
        codePanel.Controls.Add(codeTextBox);
        codePanel.Location = new Point(13, 132);
        codePanel.Name = StringTable.GetString(-510189668);
        codePanel.SetDrawBorder(true);
        codePanel.Size = new Size(488, 90);
        codePanel.TabIndex = 0;
        // 
        // codeLabel
        // 
        codeLabel.AutoSize = true;
        codeLabel.Location = new Point(15, 15);
        codeLabel.Name = StringTable.GetString(-510189592);
        codeLabel.Size = new Size(147, 15);
        codeLabel.TabIndex = 1;
        codeLabel.Text = StringTable.GetString(-510189628);
        codeLabel.SetThemeFont(ThemeFont.Bold);
        // 
        // codeTextBox
        // 
        codeTextBox.SetCharacterSet(null);
        codeTextBox.Location = new Point(15, 37);
        codeTextBox.SetMask(null);
        codeTextBox.Name = StringTable.GetString(-510150826);
        codeTextBox.SetPrompt(null);
        codeTextBox.Size = new Size(458, 23);
        codeTextBox.TabIndex = 0;
        // 
        // messageLabel
        // 
        messageLabel.Location = new Point(16, 49);
        messageLabel.Name = StringTable.GetString(-510189785);
        messageLabel.Size = new Size(482, 80);
        messageLabel.TabIndex = 13;
        messageLabel.Text = StringTable.GetString(-510189776);
        messageLabel.SetThemeFont(ThemeFont.Medium);
        // 
        // LicenseCodePage
        // 
        this.AutoScaleDimensions = new SizeF(96f, 96f);
        this.Name = StringTable.GetString(-510189816);
        bodyPanel.ResumeLayout(false);
        codePanel.ResumeLayout(false);
        codePanel.PerformLayout();
        this.ResumeLayout(false);
    }

    public SecureLicense GetLicense() {
        return license;
    }

    protected internal override void OnSessionChanged(SecureLicenseContext context) {
        base.OnSessionChanged(context);
        if (limitHost.GetSideImage() != null) {
            SetSideImage(CryptoHelper.LoadImage(limitHost.GetSideImage(), context));
        }
        string mask = null;
        string characterSet = null;
        UpgradeLimit upgradeLimit;
        // A mask and character set are applied only when every upgrade limit agrees on them. The
        // first disagreement on either one clears both and stops the loop. For example, two limits
        // that share a character set but have different masks leave the box with neither.
        foreach (Limit limit in license.GetLimits().FindLimitsByType(typeof(UpgradeLimit), true)) {
            upgradeLimit = (UpgradeLimit)limit;
            if (characterSet == null) {
                characterSet = upgradeLimit.GetCodeAlgorithm().GetCharacterSet();
            } else if (characterSet != upgradeLimit.GetCodeAlgorithm().GetCharacterSet()) {
                characterSet = null;
                mask = null;
                break;
            }
            if (mask == null) {
                mask = upgradeLimit.GetMask();
            } else if (mask != upgradeLimit.GetMask()) {
                characterSet = null;
                mask = null;
                break;
            }
        }
        codeTextBox.SetMask(mask);
        codeTextBox.SetCharacterSet(characterSet);
        // The font is 14 points when there is no mask or the mask is shorter than 41 characters.
        // Otherwise it is 10 points, so a 50-character mask gets 10.
        codeTextBox.Font = new Font(StringTable.GetString(-510162984), mask == null || mask.Length < 41 ? 14 : 10, FontStyle.Regular);
        codeTextBox.SetAutoFormat(true);
        // Prefills the box from a stored option property. Any exception from that lookup is
        // swallowed, and the box keeps its current text.
        try {
            codeTextBox.Text = context.GetOptions().GetProperties()[StringTable.GetString(-510144696)];
        } catch {
        }
    }

    /// <summary>
    /// Registering the buttons as the host's Cancel and Accept buttons maps the Escape and Enter
    /// keys to them.
    /// </summary>
    protected internal override void OnReset() {
        Button cancelButton = CreateButton(StringTable.GetString(-510152614), 30);
        cancelButton.Click += new EventHandler(cancelButton_Click);
        Host.CancelButton = cancelButton;
        okButton = CreateButton(StringTable.GetString(-510140959), 30);
        okButton.Click += new EventHandler(okButton_Click);
        Host.AcceptButton = okButton;
    }

    /// <summary>
    /// Trimming first means text made only of whitespace counts as empty. An empty code shows an
    /// error and returns focus to the box without any lookup.
    /// </summary>
    protected void ValidateCode() {
        codeTextBox.Text = codeTextBox.Text.Trim();
        if (codeTextBox.Text.Length == 0) {
            ShowMessageBox(ReportHelper.FormatMessage(StringTable.GetString(-510141109), new object[] { ReportHelper.FormatMessage(StringTable.GetString(-510189721), new object[0]) }), null, MessageBoxButtons.OK, MessageBoxIcon.Hand);
            codeTextBox.Select();
            return;
        }
        // Success needs both a limit that matches the code and that limit confirming the code is
        // valid. Otherwise a generic error is shown and the page stays open.
        UpgradeLimit upgradeLimit = limitHost.FindUpgradeLimit(Host.GetContext(), license, codeTextBox.Text);
        if (upgradeLimit != null && upgradeLimit.IsValidCode(Host.GetContext(), codeTextBox.Text)) {
            Host.GetContext().GetOptions().GetProperties()[StringTable.GetString(-510143572)] = codeTextBox.Text;
            RunAction(ActionResult.Success);
            return;
        }
        ShowMessageBox(ReportHelper.FormatMessage(StringTable.GetString(-510141174), new object[0]), null, MessageBoxButtons.OK, MessageBoxIcon.Hand);
    }

    private void okButton_Click(object sender, EventArgs e) {
        ValidateCode();
    }

    private void cancelButton_Click(object sender, EventArgs e) {
        RunAction(ActionResult.Failure);
    }

    protected internal override void FocusAcceptButton(bool active) {
        base.FocusAcceptButton(active);
        // Moves focus forward from the code panel.
        this.SelectNextControl(codePanel, true, true, true, true);
        if (active) {
            FillActivatedKey();
        }
    }

    private void FillActivatedKey() {
        // Text already in the box is never replaced.
        if (codeTextBox.Text.Length != 0) {
            return;
        }
        string key = GetHost().GetContext().FindActivatedKey();
        if (key != null) {
            // If the text box rejects the key with ArgumentOutOfRangeException, the exception is
            // ignored and the box stays empty.
            try {
                codeTextBox.Text = key;
            } catch (ArgumentOutOfRangeException) {
            }
        }
    }

    protected internal override void OnShown() {
        base.OnShown();
        FillActivatedKey();
    }

    protected internal override void ApplyTheme() {
        base.ApplyTheme();
        titleLabel.Font = GetHost().GetTitleFont();
    }
}
