/// <summary>
/// Modal dialog that obtains administrator rights in one of two ways: it launches an elevated
/// helper program, or it logs on with a typed user name and password and impersonates that account.
/// The constructor picks the mode from the value returned by ad.arj().arh() and from whether the
/// options supply a helper path. OkButton_Click runs the chosen path and sets DialogResult to OK
/// only on success. TryActivate shows the dialog modally and copies the impersonation context and
/// the elevation flag into the caller's scope.
/// </summary>
internal sealed class ActivationDialog2 : System.Windows.Forms.Form
{
	private SecureLicenseContext licenseContext;

	private System.Windows.Forms.Button cancelButton;

	private System.Windows.Forms.Button okButton;

	private System.Windows.Forms.PictureBox iconPictureBox;

	private DeployLX.Licensing.v5.ShadowLabel headerLabel;

	private System.Windows.Forms.GroupBox credentialsGroupBox;

	private DeployLX.Licensing.v5.ShadowLabel passwordLabel;

	private DeployLX.Licensing.v5.ShadowLabel userNameLabel;

	private System.Windows.Forms.PictureBox warningPictureBox;

	private DeployLX.Licensing.v5.ShadowLabel warningLabel;

	private DeployLX.Licensing.v5.LicenseCodeTextBox passwordTextBox;

	private DeployLX.Licensing.v5.LicenseCodeTextBox userNameTextBox;

	private DeployLX.Licensing.v5.GradientPanel headerPanel;

	private DeployLX.Licensing.v5.ShadowLabel infoLabel;

	private System.ComponentModel.IContainer components;

	private bool elevationAvailable;

	private System.Security.Principal.WindowsImpersonationContext impersonationContext;

	public ActivationDialog2(SecureLicenseContext context)
	{
		AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
		Font = System.Drawing.SystemFonts.MessageBoxFont;
		InitializeComponent();
		licenseContext = context;
		// Passwords are masked with a bullet character, replacing the null mask set in
		// InitializeComponent.
		passwordTextBox.ggx('●');
		warningPictureBox.Image = ImageResources2.GetWarning();
		iconPictureBox.Image = ImageResources2.GetFooter();
		headerLabel.Text = ReportHelper.FormatMessage(StringTable.erk(-510160849), new object[1] { context.GetClientConfig().bcd() });
		ReportHelper.ReportControl(this, true);
		// Values of 96 and up, or 80 and below, reach the mode choice. Anything between (for
		// example 90) only hides the info label and returns early, so the dialog keeps its default
		// texts and the credential path.
		if ((int)ad.arj().arh() >= 96)
		{
			if (context.GetOptions().eiu() != null)
			{
				// A non-null helper path selects the elevation path, which relabels the OK button.
				// Otherwise OK is hidden and only the relabelled cancel button remains.
				elevationAvailable = true;
				okButton.Text = ReportHelper.FormatMessage(StringTable.erk(-510160896));
				infoLabel.Text = ReportHelper.FormatMessage(StringTable.erk(-510160865));
				// The system style is set before the native call on the button's handle.
				okButton.FlatStyle = System.Windows.Forms.FlatStyle.System;
				NativeHandles.clo(okButton.Handle, 5644u, System.IntPtr.Zero, new System.IntPtr(1));
			}
			else
			{
				okButton.Visible = false;
				cancelButton.Text = ReportHelper.FormatMessage(StringTable.erk(-510160779));
				infoLabel.Text = ReportHelper.FormatMessage(StringTable.erk(-510160828));
			}
		}
		else
		{
			if (!((int)ad.arj().arh() <= 80))
			{
				infoLabel.Visible = false;
				return;
			}
			if (context.GetOptions().eiu() != null)
			{
				elevationAvailable = true;
				okButton.Text = ReportHelper.FormatMessage(StringTable.erk(-510160896));
				infoLabel.Text = ReportHelper.FormatMessage(StringTable.erk(-510160865));
				okButton.FlatStyle = System.Windows.Forms.FlatStyle.System;
				NativeHandles.clo(okButton.Handle, 5644u, System.IntPtr.Zero, new System.IntPtr(1));
			}
			else
			{
				okButton.Visible = false;
				cancelButton.Text = ReportHelper.FormatMessage(StringTable.erk(-510160779));
				infoLabel.Text = ReportHelper.FormatMessage(StringTable.erk(-510160808));
			}
		}
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && components != null)
		{
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	private void InitializeComponent()
	{
		okButton = new DeployLX.Licensing.v5.SkinnedButton();
		cancelButton = new DeployLX.Licensing.v5.SkinnedButton();
		headerPanel = new DeployLX.Licensing.v5.GradientPanel();
		credentialsGroupBox = new System.Windows.Forms.GroupBox();
		passwordLabel = new DeployLX.Licensing.v5.ShadowLabel();
		userNameLabel = new DeployLX.Licensing.v5.ShadowLabel();
		warningPictureBox = new System.Windows.Forms.PictureBox();
		warningLabel = new DeployLX.Licensing.v5.ShadowLabel();
		passwordTextBox = new DeployLX.Licensing.v5.LicenseCodeTextBox();
		userNameTextBox = new DeployLX.Licensing.v5.LicenseCodeTextBox();
		infoLabel = new DeployLX.Licensing.v5.ShadowLabel();
		headerLabel = new DeployLX.Licensing.v5.ShadowLabel();
		iconPictureBox = new System.Windows.Forms.PictureBox();
		headerPanel.SuspendLayout();
		credentialsGroupBox.SuspendLayout();
		SuspendLayout();
		okButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
		okButton.Location = new System.Drawing.Point(215, 224);
		okButton.Name = StringTable.erk(-510159937);
		okButton.Size = new System.Drawing.Size(100, 26);
		okButton.TabIndex = 1;
		okButton.Text = StringTable.erk(-510159995);
		okButton.Click += new System.EventHandler(OkButton_Click);
		cancelButton.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
		cancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel;
		cancelButton.Location = new System.Drawing.Point(321, 224);
		cancelButton.Name = StringTable.erk(-510159978);
		cancelButton.Size = new System.Drawing.Size(100, 26);
		cancelButton.TabIndex = 2;
		cancelButton.Text = StringTable.erk(-510154118);
		headerPanel.BackColor = System.Drawing.Color.White;
		headerPanel.Controls.Add(infoLabel);
		headerPanel.Controls.Add(headerLabel);
		headerPanel.Controls.Add(iconPictureBox);
		headerPanel.Controls.Add(credentialsGroupBox);
		headerPanel.Dock = System.Windows.Forms.DockStyle.Top;
		headerPanel.Location = new System.Drawing.Point(0, 0);
		headerPanel.Name = StringTable.erk(-510159976);
		headerPanel.Size = new System.Drawing.Size(429, 216);
		headerPanel.TabIndex = 0;
		credentialsGroupBox.Controls.Add(passwordLabel);
		credentialsGroupBox.Controls.Add(userNameLabel);
		credentialsGroupBox.Controls.Add(warningPictureBox);
		credentialsGroupBox.Controls.Add(warningLabel);
		credentialsGroupBox.Controls.Add(passwordTextBox);
		credentialsGroupBox.Controls.Add(userNameTextBox);
		credentialsGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System;
		credentialsGroupBox.Location = new System.Drawing.Point(73, 75);
		credentialsGroupBox.Name = StringTable.erk(-510159881);
		credentialsGroupBox.Size = new System.Drawing.Size(346, 125);
		credentialsGroupBox.TabIndex = 8;
		credentialsGroupBox.TabStop = false;
		credentialsGroupBox.Text = StringTable.erk(-510159921);
		passwordLabel.AutoSize = true;
		passwordLabel.Location = new System.Drawing.Point(12, 68);
		passwordLabel.Name = StringTable.erk(-510159911);
		passwordLabel.Size = new System.Drawing.Size(74, 15);
		passwordLabel.TabIndex = 2;
		passwordLabel.Text = StringTable.erk(-510160076);
		userNameLabel.AutoSize = true;
		userNameLabel.Location = new System.Drawing.Point(12, 19);
		userNameLabel.Name = StringTable.erk(-510160125);
		userNameLabel.Size = new System.Drawing.Size(76, 15);
		userNameLabel.TabIndex = 0;
		userNameLabel.Text = StringTable.erk(-510160098);
		warningPictureBox.Location = new System.Drawing.Point(198, 38);
		warningPictureBox.Name = StringTable.erk(-510160019);
		warningPictureBox.Size = new System.Drawing.Size(16, 17);
		warningPictureBox.TabIndex = 12;
		warningPictureBox.TabStop = false;
		warningLabel.Location = new System.Drawing.Point(220, 35);
		warningLabel.Name = StringTable.erk(-510160057);
		warningLabel.Size = new System.Drawing.Size(120, 52);
		warningLabel.TabIndex = 4;
		warningLabel.Text = StringTable.erk(-510160046);
		passwordTextBox.gcw(null);
		passwordTextBox.Location = new System.Drawing.Point(15, 87);
		passwordTextBox.ggx(null);
		passwordTextBox.Name = StringTable.erk(-510160214);
		passwordTextBox.ggs(string.Empty);
		passwordTextBox.Size = new System.Drawing.Size(161, 20);
		passwordTextBox.TabIndex = 3;
		userNameTextBox.gcw(null);
		userNameTextBox.Location = new System.Drawing.Point(15, 38);
		userNameTextBox.ggx(null);
		userNameTextBox.Name = StringTable.erk(-510160198);
		userNameTextBox.ggs(string.Empty);
		userNameTextBox.Size = new System.Drawing.Size(161, 20);
		userNameTextBox.TabIndex = 1;
		infoLabel.Location = new System.Drawing.Point(73, 75);
		infoLabel.Name = StringTable.erk(-510160246);
		infoLabel.Size = new System.Drawing.Size(346, 125);
		infoLabel.TabIndex = 9;
		infoLabel.Text = StringTable.erk(-510160231);
		headerLabel.Location = new System.Drawing.Point(70, 12);
		headerLabel.Name = StringTable.erk(-510160132);
		headerLabel.Size = new System.Drawing.Size(349, 57);
		headerLabel.TabIndex = 7;
		headerLabel.Text = StringTable.erk(-510160181);
		iconPictureBox.BackColor = System.Drawing.Color.Transparent;
		iconPictureBox.Location = new System.Drawing.Point(12, 12);
		iconPictureBox.Name = StringTable.erk(-510160339);
		iconPictureBox.Size = new System.Drawing.Size(48, 48);
		iconPictureBox.TabIndex = 6;
		iconPictureBox.TabStop = false;
		AcceptButton = okButton;
		CancelButton = cancelButton;
		ClientSize = new System.Drawing.Size(429, 258);
		Controls.Add(okButton);
		Controls.Add(cancelButton);
		Controls.Add(headerPanel);
		FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
		MaximizeBox = false;
		MinimizeBox = false;
		Name = StringTable.erk(-510160335);
		StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
		Text = StringTable.erk(-510160364);
		headerPanel.ResumeLayout(false);
		credentialsGroupBox.ResumeLayout(false);
		credentialsGroupBox.PerformLayout();
		ResumeLayout(false);
	}

	/// <summary>
	/// This is true only when the constructor found a helper path, so OkButton_Click took the
	/// launch path rather than logon.
	/// </summary>
	public bool ElevationAvailable()
	{
		return elevationAvailable;
	}

	protected override void OnActivated(System.EventArgs e)
	{
		base.OnActivated(e);
		// Each time the form is activated, focus returns to the user name box.
		userNameTextBox.Select();
	}

	private void OkButton_Click(object sender, System.EventArgs e)
	{
		if (elevationAvailable)
		{
			System.Diagnostics.Process process = null;
			try
			{
				System.Diagnostics.ProcessStartInfo processStartInfo = new System.Diagnostics.ProcessStartInfo();
				processStartInfo.UseShellExecute = true;
				// The arguments and working directory are taken from the location of the assembly
				// that holds SecureLicense. They stay unset if that location is null.
				string location = typeof(DeployLX.Licensing.v5.SecureLicense).Assembly.Location;
				if (location != null)
				{
					processStartInfo.WorkingDirectory = System.IO.Path.GetDirectoryName(location);
					processStartInfo.Arguments = string.Format(StringTable.erk(-510160275), location);
				}
				processStartInfo.Verb = StringTable.erk(-510160271);
				processStartInfo.FileName = licenseContext.GetOptions().eiu();
				process = System.Diagnostics.Process.Start(processStartInfo);
				// Success requires the helper to exit within 30000 ms with code 0. Otherwise an
				// error is shown and the dialog stays open.
				if (process.WaitForExit(30000) && process.ExitCode == 0)
				{
					DialogResult = System.Windows.Forms.DialogResult.OK;
				}
				else
				{
					ErrorDialog.cey(this, StringTable.erk(-510160315), null, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
				}
			}
			catch (System.ComponentModel.Win32Exception)
			{
				if (process != null)
				{
					ErrorDialog.cey(this, process.StandardOutput.ToString());
				}
			}
			return;
		}
		// On the logon path, an empty user name or password is rejected before any native call.
		if (userNameTextBox.Text.Length == 0 || passwordTextBox.Text.Length == 0)
		{
			ErrorDialog.cey(this, StringTable.erk(-510157405), null, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
			return;
		}
		System.IntPtr logonToken = System.IntPtr.Zero;
		System.IntPtr duplicateToken = System.IntPtr.Zero;
		try
		{
			CryptoHelper.fop(userNameTextBox.Text, out string userName, out string domain);
			// A name with no domain and no '@' falls back to the domain taken from an environment
			// variable.
			if (domain == null && userName.IndexOf('@') < 0)
			{
				domain = System.Environment.GetEnvironmentVariable(StringTable.erk(-510157428));
			}
			// If logon succeeds, the token is duplicated and a Windows identity is built from the
			// copy. The account must be an administrator before impersonation begins.
			if (NativeHandles.clo(userName, domain, passwordTextBox.Text, 2, 0, out logonToken))
			{
				if (NativeHandles.clo(logonToken, 2, out duplicateToken))
				{
					System.Security.Principal.WindowsIdentity windowsIdentity = new System.Security.Principal.WindowsIdentity(duplicateToken);
					if (!new System.Security.Principal.WindowsPrincipal(windowsIdentity).IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator))
					{
						ErrorDialog.cey(this, ReportHelper.FormatMessage(StringTable.erk(-510157411), userNameTextBox.Text), null, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand);
						return;
					}
					// The context is kept in a field so that TryActivate can hand it to the caller
					// after the dialog closes.
					impersonationContext = windowsIdentity.Impersonate();
				}
			}
			else
			{
				// The native error code and its message text are shown together, and the dialog
				// stays open.
				int lastWin32Error = System.Runtime.InteropServices.Marshal.GetLastWin32Error();
				System.ComponentModel.Win32Exception ex = new System.ComponentModel.Win32Exception(lastWin32Error);
				ErrorDialog.cey(this, string.Format(StringTable.erk(-510157323), ReportHelper.FormatMessage(StringTable.erk(-510157367)), lastWin32Error, ex.ToString()), null, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand, System.Windows.Forms.MessageBoxDefaultButton.Button1, MessageDialogFlags.SupportButtons);
				return;
			}
		}
		finally
		{
			// Both token handles are closed on every exit path, including the early returns above.
			if (logonToken != System.IntPtr.Zero)
			{
				NativeHandles.clq(logonToken);
			}
			if (duplicateToken != System.IntPtr.Zero)
			{
				NativeHandles.clq(duplicateToken);
			}
		}
		DialogResult = System.Windows.Forms.DialogResult.OK;
	}

	/// <summary>
	/// The dialog is disposed on return. The scope is filled only when the result is OK, but
	/// scope.IsActive() is returned in every case.
	/// </summary>
	internal static bool TryActivate(SecureLicenseContext context, ref ImpersonationScope scope)
	{
		using (ActivationDialog2 dialog = new ActivationDialog2(context))
		{
			if (context.ShowFormModal(dialog) == System.Windows.Forms.DialogResult.OK)
			{
				scope.Impersonation = dialog.impersonationContext;
				scope.Failed = dialog.ElevationAvailable();
			}
		}
		return scope.IsActive();
	}
}
