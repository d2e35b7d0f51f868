/*
 * Shows the state of an activation limit and lets the user activate online or by phone, extend the
 * limit's counters, wait out a continue countdown, or cancel. InitializeComponent places the
 * counter area and the Extend button in dmg, and the title, description, computer-name box and
 * activation buttons in dmh. RefreshDisplay fills in text and images and hides options the limit
 * does not allow. BuildLimitList adds Cancel and Continue and rebuilds one label and bar per
 * counter. Button clicks and F6/F7 go to the Request methods, which start a base.chg action with a
 * result callback; the callbacks pass Success or Failure on to base.chg(ActionResult).
 */
using DeployLX.Licensing.v5;
using System;
using System.Drawing;
using System.Windows.Forms;

internal sealed class LimitActivationForm : LicenseFormBase
{
	private BufferedPanel limitsPanel;

	private Button extendButton;

	private ShadowLabel titleLabel;

	private SkinnedButton phoneButton;

	private SkinnedButton onlineButton;

	private Button continueButton;

	private ShadowLabel descriptionLabel;

	private ShadowLabel moreInfoLabel;

	private ShadowLabel productPageLabel;

	private SkinnedPanel computerNamePanel;

	private Label computerNameLabel;

	private TextBox computerNameTextBox;

	private ShadowLabel warningLabel;

	private Timer continueTimer;

	/// <summary>
	/// Seconds left before Continue can be used. BuildLimitList sets it from GetContinueDelay and
	/// each timer tick lowers it by one.
	/// </summary>
	private int continueCountdown;

	public LimitActivationForm(ActivationLimit limit) : base(limit)
	{
		this.InitializeComponent();
	}

	protected override void Dispose(bool disposing)
	{
		// The timer is created only when BuildLimitList finds a continue delay, so it may still be
		// null here.
		if (this.continueTimer != null)
		{
			this.continueTimer.Dispose();
		}
		base.Dispose(disposing);
	}

	private void InitializeComponent()
	{
		this.limitsPanel = new BufferedPanel();
		this.extendButton = new Button();
		this.titleLabel = new ShadowLabel();
		this.onlineButton = new SkinnedButton();
		this.phoneButton = new SkinnedButton();
		this.descriptionLabel = new ShadowLabel();
		this.warningLabel = new ShadowLabel();
		this.moreInfoLabel = new ShadowLabel();
		this.productPageLabel = new ShadowLabel();
		this.computerNamePanel = new SkinnedPanel();
		this.computerNameLabel = new Label();
		this.computerNameTextBox = new TextBox();
		this.dmg.SuspendLayout();
		this.dmh.SuspendLayout();
		this.computerNamePanel.SuspendLayout();
		base.SuspendLayout();
		this.dmg.Controls.Add(this.limitsPanel);
		this.dmg.Controls.Add(this.extendButton);
		this.dmg.Location = new Point(0, 0);
		this.dmg.Size = new Size(170, 421);
		this.dmg.Controls.SetChildIndex(this.extendButton, 0);
		this.dmg.Controls.SetChildIndex(this.limitsPanel, 0);
		this.dmh.Controls.Add(this.computerNamePanel);
		this.dmh.Controls.Add(this.productPageLabel);
		this.dmh.Controls.Add(this.moreInfoLabel);
		this.dmh.Controls.Add(this.warningLabel);
		this.dmh.Controls.Add(this.descriptionLabel);
		this.dmh.Controls.Add(this.phoneButton);
		this.dmh.Controls.Add(this.onlineButton);
		this.dmh.Controls.Add(this.titleLabel);
		this.dmh.Location = new Point(170, 0);
		this.dmh.Size = new Size(514, 421);
		this.limitsPanel.Anchor = (AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left);
		this.limitsPanel.BackColor = Color.Transparent;
		this.limitsPanel.BackgroundImageLayout = ImageLayout.None;
		this.limitsPanel.Location = new Point(20, 141);
		this.limitsPanel.Name = StringTable.erk(-510153814);
		this.limitsPanel.Size = new Size(130, 217);
		this.limitsPanel.TabIndex = 4;
		this.extendButton.Anchor = (AnchorStyles.Bottom | AnchorStyles.Left);
		this.extendButton.FlatStyle = FlatStyle.System;
		this.extendButton.Location = new Point(20, 364);
		this.extendButton.Name = StringTable.erk(-510153799);
		this.extendButton.Size = new Size(130, 23);
		this.extendButton.TabIndex = 0;
		this.extendButton.Text = StringTable.erk(-510153845);
		this.extendButton.UseVisualStyleBackColor = false;
		this.extendButton.Click += new EventHandler(this.ExtendButton_Click);
		this.titleLabel.AutoEllipsis = true;
		this.titleLabel.Location = new Point(14, 16);
		this.titleLabel.Name = StringTable.erk(-510151340);
		this.titleLabel.Size = new Size(482, 34);
		this.titleLabel.TabIndex = 0;
		this.titleLabel.Text = StringTable.erk(-510152114);
		this.titleLabel.gnx(new string[]
		{
			StringTable.erk(-510151551),
			StringTable.erk(-510151526)
		});
		this.titleLabel.gnx(ThemeFont.Title);
		this.onlineButton.Anchor = (AnchorStyles.Bottom | AnchorStyles.Left);
		this.onlineButton.Cursor = Cursors.Hand;
		this.onlineButton.Location = new Point(16, 204);
		this.onlineButton.Name = StringTable.erk(-510153748);
		this.onlineButton.gmx(false);
		this.onlineButton.Size = new Size(482, 36);
		this.onlineButton.TabIndex = 0;
		this.onlineButton.Text = StringTable.erk(-510153786);
		this.onlineButton.TextAlign = ContentAlignment.MiddleLeft;
		this.onlineButton.TextImageRelation = TextImageRelation.ImageBeforeText;
		this.onlineButton.UseVisualStyleBackColor = false;
		this.onlineButton.Click += new EventHandler(this.OnlineButton_Click);
		this.phoneButton.Anchor = (AnchorStyles.Bottom | AnchorStyles.Left);
		this.phoneButton.Cursor = Cursors.Hand;
		this.phoneButton.Location = new Point(16, 256);
		this.phoneButton.Name = StringTable.erk(-510153761);
		this.phoneButton.gmx(false);
		this.phoneButton.Size = new Size(482, 36);
		this.phoneButton.TabIndex = 1;
		this.phoneButton.Text = StringTable.erk(-510153929);
		this.phoneButton.TextAlign = ContentAlignment.MiddleLeft;
		this.phoneButton.TextImageRelation = TextImageRelation.ImageBeforeText;
		this.phoneButton.UseVisualStyleBackColor = false;
		this.phoneButton.Click += new EventHandler(this.PhoneButton_Click);
		this.descriptionLabel.Location = new Point(16, 50);
		this.descriptionLabel.Name = StringTable.erk(-510153974);
		this.descriptionLabel.Size = new Size(482, 54);
		this.descriptionLabel.TabIndex = 0;
		this.descriptionLabel.gnx(ThemeFont.Medium);
		this.warningLabel.Location = new Point(13, 367);
		this.warningLabel.Name = StringTable.erk(-510151717);
		this.warningLabel.Size = new Size(482, 17);
		this.warningLabel.TabIndex = 15;
		this.warningLabel.Text = StringTable.erk(-510153956);
		this.warningLabel.TextAlign = ContentAlignment.MiddleLeft;
		this.moreInfoLabel.Location = new Point(21, 309);
		this.moreInfoLabel.Name = StringTable.erk(-510153905);
		this.moreInfoLabel.Size = new Size(261, 16);
		this.moreInfoLabel.TabIndex = 17;
		this.moreInfoLabel.Text = StringTable.erk(-510153892);
		this.moreInfoLabel.gnx(StringTable.erk(-510154053));
		this.moreInfoLabel.Click += new EventHandler(this.MoreInfoLabel_Click);
		this.productPageLabel.Location = new Point(13, 392);
		this.productPageLabel.Name = StringTable.erk(-510154109);
		this.productPageLabel.Size = new Size(482, 17);
		this.productPageLabel.TabIndex = 18;
		this.productPageLabel.Text = StringTable.erk(-510154014);
		this.productPageLabel.TextAlign = ContentAlignment.MiddleLeft;
		this.productPageLabel.gnx(StringTable.erk(-510154053));
		this.productPageLabel.Click += new EventHandler(this.ProductPageLabel_Click);
		this.computerNamePanel.Anchor = (AnchorStyles.Bottom | AnchorStyles.Left);
		this.computerNamePanel.BackColor = Color.Transparent;
		this.computerNamePanel.BackgroundImageLayout = ImageLayout.None;
		this.computerNamePanel.Controls.Add(this.computerNameLabel);
		this.computerNamePanel.Controls.Add(this.computerNameTextBox);
		this.computerNamePanel.Location = new Point(13, 106);
		this.computerNamePanel.Name = StringTable.erk(-510154043);
		this.computerNamePanel.gbe(true);
		this.computerNamePanel.Size = new Size(488, 87);
		this.computerNamePanel.TabIndex = 19;
		this.computerNameLabel.AutoSize = true;
		this.computerNameLabel.Location = new Point(15, 15);
		this.computerNameLabel.Name = StringTable.erk(-510154022);
		this.computerNameLabel.Size = new Size(164, 15);
		this.computerNameLabel.TabIndex = 2;
		this.computerNameLabel.Text = StringTable.erk(-510154185);
		this.computerNameTextBox.Location = new Point(15, 37);
		this.computerNameTextBox.Name = StringTable.erk(-510154220);
		this.computerNameTextBox.Size = new Size(458, 23);
		this.computerNameTextBox.TabIndex = 1;
		base.AutoScaleDimensions = new SizeF(96f, 96f);
		this.Name = StringTable.erk(-510154144);
		this.dmg.ResumeLayout(false);
		this.dmh.ResumeLayout(false);
		this.computerNamePanel.ResumeLayout(false);
		this.computerNamePanel.PerformLayout();
		base.ResumeLayout(false);
	}

	protected internal override void RefreshDisplay(SecureLicenseContext context)
	{
		base.RefreshDisplay(context);
		// The text box font and the computer name are set on every refresh, so any edit the user
		// made is overwritten.
		ActivationLimit limit = (ActivationLimit)this.chj();
		if (limit.GetLogoResource() != null)
		{
			this.dmq(CryptoHelper.fop(limit.GetLogoResource(), context));
		}
		this.descriptionLabel.Text = ReportHelper.FormatMessage(StringTable.erk(-510152103), new object[]
		{
			this.chi().evo().GetClientConfig().bcd()
		});
		this.titleLabel.Text = ReportHelper.FormatMessage(StringTable.erk(-510152114), new object[]
		{
			this.chi().evo().GetClientConfig().bcd()
		});
		this.computerNameTextBox.Font = this.chi().evr();
		// If an InvalidOperationException is thrown, the computer-name box keeps whatever text it
		// already had.
		try
		{
			ActivationProfileCollection activationProfileCollection = limit.GetPreferredProfiles();
			// The first preferred profile's gao() value is used when there is one; otherwise the
			// local machine name is used.
			if (activationProfileCollection.Count > 0 && activationProfileCollection[0].gao() != null)
			{
				this.computerNameTextBox.Text = activationProfileCollection[0].gao();
			}
			else
			{
				this.computerNameTextBox.Text = Environment.MachineName;
			}
		}
		catch (InvalidOperationException)
		{
		}
		this.onlineButton.Image = ImageResources2.GetCheck();
		this.phoneButton.Image = ImageResources2.GetCheck();
		this.warningLabel.Image = ImageResources2.GetWarning();
		this.productPageLabel.Image = ImageResources2.GetWarning();
		this.moreInfoLabel.Visible = limit.__n209aa0d36c98d1ee509f7010().gka();
		// With no servers the online button is hidden and the phone button moves up 52 px. That is
		// 256 − 204, so it takes the online button's slot.
		if (limit.GetServers().Count == 0)
		{
			this.onlineButton.Enabled = false;
			this.onlineButton.Visible = false;
			this.phoneButton.Top -= 52;
		}
		// The phone option is removed when code activation is not allowed or the limit asks to
		// hide the manual button.
		if (!limit.GetCanActivateByCode() || limit.GetHideManualButton())
		{
			this.phoneButton.Enabled = false;
			this.phoneButton.Visible = false;
		}
	}

	/// <summary>
	/// Rebuilds the dialog buttons and the counter area. Continue appears only when
	/// HasBlockingChildLimit passes. A positive continue delay keeps it disabled and calls
	/// chh(false) until the countdown ends.
	/// </summary>
	protected internal override void BuildLimitList()
	{
		Button button = base.chg(StringTable.erk(-510154118));
		button.Click += new EventHandler(this.CancelButton_Click);
		this.chb.CancelButton = button;
		this.continueButton = base.chg(StringTable.erk(-510154165));
		this.continueButton.Click += new EventHandler(this.ContinueButton_Click);
		ActivationLimit activationLimit = (ActivationLimit)this.chj();
		if (!activationLimit.HasBlockingChildLimit(this.chb.evo()))
		{
			this.continueButton.Visible = false;
			this.continueButton.Enabled = false;
		}
		else if (activationLimit.GetContinueDelay() > 0)
		{
			// The timer and its Tick handler are created once and reused, so rebuilding the list
			// does not attach a second handler.
			if (this.continueTimer == null)
			{
				this.continueTimer = new Timer();
				this.continueTimer.Tick += new EventHandler(this.ContinueTimer_Tick);
			}
			this.continueTimer.Interval = 1000;
			this.continueCountdown = activationLimit.GetContinueDelay();
			this.continueTimer.Start();
			this.continueButton.Enabled = false;
			this.chh(false);
		}
		bool canExtend = false;
		int top = 0;
		// Counter rows are stacked from the top. `top` holds the y position for the next label or
		// bar.
		this.limitsPanel.Controls.Clear();
		Limit[] array = ((ActivationLimit)this.chj()).GetLimitsForKey(StringTable.erk(-510148963)).gfj();
		if (array != null)
		{
			Limit[] array2 = array;
			for (int i = 0; i < array2.Length; i++)
			{
				ILimitCounter counter = (ILimitCounter)array2[i];
				int limitValue;
				int minimum;
				int remaining;
				// Each counter returns its minimum, limit and remaining values through out
				// parameters. Its text overload supplies an optional caption.
				counter.__nb71720e4ffefa26bb7a34177(this.chb.evo(), out minimum, out limitValue, out remaining);
				string text = counter.__nb71720e4ffefa26bb7a34177(this.chb.evo());
				if (text != null)
				{
					ShadowLabel shadowLabel = new ShadowLabel();
					shadowLabel.Width = this.limitsPanel.Width;
					shadowLabel.Top = top;
					// With fewer than four counters, rows are taller and use the medium font. At a
					// scaling height of 1.5, for example, a label is (int)(43 × 1.5) = 64 px
					// instead of 45.
					if (array.Length < 4)
					{
						shadowLabel.Height = (int)(43f * ScalingHelper.ScalingLevel.Height);
						shadowLabel.gnx(ThemeFont.Medium);
					}
					else
					{
						shadowLabel.Height = (int)(30f * ScalingHelper.ScalingLevel.Height);
					}
					shadowLabel.TextAlign = ContentAlignment.BottomLeft;
					shadowLabel.Text = text;
					shadowLabel.BackColor = Color.Transparent;
					this.limitsPanel.Controls.Add(shadowLabel);
					// Each row starts 4 px below the bottom of the control above it.
					top = shadowLabel.Bottom + 4;
					shadowLabel.BringToFront();
				}
				// A bar is drawn only when the counter reports a non-negative remaining value and
				// a positive limit.
				if (remaining >= 0 && limitValue > 0)
				{
					ProgressBar progressBar = new ProgressBar();
					progressBar.Width = this.limitsPanel.Width;
					progressBar.Top = top;
					if (array.Length < 4)
					{
						progressBar.Height = 24;
					}
					else
					{
						progressBar.Height = 16;
					}
					progressBar.Minimum = 0;
					// The bar shows use as an offset from the minimum. For minimum 1, limit 5 and
					// remaining 2, Maximum is 4 and Value is max(5 − 2, 1) = 3.
					progressBar.Maximum = limitValue - minimum;
					progressBar.Value = Math.Max(limitValue - remaining, minimum);
					progressBar.Step = 1;
					progressBar.Style = ProgressBarStyle.Continuous;
					this.limitsPanel.Controls.Add(progressBar);
					top = progressBar.Bottom + 4;
					progressBar.BringToFront();
				}
				// Extending is offered if any counter allows it.
				canExtend |= counter.__n966f1b5f1c3a4b06b6ca3ef0();
			}
		}
		this.extendButton.Visible = (canExtend && !activationLimit.GetHideExtendButton());
		base.chm();
	}

	protected internal override void OnActiveChanged(bool active)
	{
		base.OnActiveChanged(active);
		base.SelectNextControl(this.descriptionLabel, true, true, true, true);
		// All three conditions must hold before the message box is shown. The first two are joined
		// with a non-short-circuit &.
		if (((ActivationLimit)this.chj()).HasProfileKeys() & active && this.che)
		{
			base.chg(StringTable.erk(-510159453), null, MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
		}
	}

	/// <summary>
	/// Finishes with Success only when the blocking-child check passes; otherwise nothing happens.
	/// </summary>
	protected void ValidateActivation()
	{
		if (((ActivationLimit)this.chj()).HasBlockingChildLimit(this.chb.evo()))
		{
			base.chg(ActionResult.Success);
		}
	}

	protected void RequestOnlineActivation()
	{
		// The typed computer name goes into the state table before the online action starts.
		this.chi().evo().GetStateTable()[StringTable.erk(-510151044)] = this.computerNameTextBox.Text;
		base.chg(StringTable.erk(-510152726), new ActionCallback(this.OnOnlineActivationResult), false);
	}

	/// <summary>
	/// Only Success and Failure are passed on. Any other result leaves the form open in its current
	/// state.
	/// </summary>
	private void OnOnlineActivationResult(ActionResult result)
	{
		switch (result)
		{
		case ActionResult.Success:
			base.chg(ActionResult.Success);
			return;
		case ActionResult.Failure:
			base.chg(ActionResult.Failure);
			return;
		default:
			return;
		}
	}

	protected void RequestPhoneActivation()
	{
		this.chi().evo().GetStateTable()[StringTable.erk(-510151044)] = this.computerNameTextBox.Text;
		base.chg(StringTable.erk(-510152813), new ActionCallback(this.OnPhoneActivationResult), false);
	}

	private void OnPhoneActivationResult(ActionResult result)
	{
		switch (result)
		{
		case ActionResult.Success:
			base.chg(ActionResult.Success);
			return;
		case ActionResult.Failure:
			base.chg(ActionResult.Failure);
			return;
		default:
			return;
		}
	}

	protected void RequestActivationCheck()
	{
		// Does nothing when gfh(true) returns no counters, so Extend and F6 are silent in that
		// case.
		Limit[] array = ((ActivationLimit)this.chj()).GetLimitsForKey(StringTable.erk(-510148963)).gfh(true);
		if (array == null || array.Length == 0)
		{
			return;
		}
		base.chg(StringTable.erk(-510152749), new ActionCallback(this.OnActivationCheckResult));
	}

	/// <summary>
	/// After a successful check, Continue is enabled only if the blocking check now passes. A
	/// failure is passed on as the form's result.
	/// </summary>
	private void OnActivationCheckResult(ActionResult result)
	{
		switch (result)
		{
		case ActionResult.Success:
			this.continueButton.Enabled = ((ActivationLimit)this.chj()).HasBlockingChildLimit(this.chb.evo());
			return;
		case ActionResult.Failure:
			base.chg(ActionResult.Failure);
			return;
		default:
			return;
		}
	}

	protected void OpenProductPage()
	{
		base.chg(StringTable.erk(-510152761), (ActionCallback)null);
	}

	private void ContinueTimer_Tick(object sender, EventArgs e)
	{
		// The countdown shows delay − 1 down to 1. For a delay of 3, ticks show 2 and 1, and the
		// third tick stops the timer.
		this.continueCountdown--;
		if (this.continueCountdown > 0)
		{
			this.continueButton.Text = string.Format(StringTable.erk(-510159481), ReportHelper.FormatMessage(StringTable.erk(-510159465), new object[0]), this.continueCountdown);
			return;
		}
		// When the countdown ends the button is enabled only if the blocking check still passes,
		// and its plain caption is restored.
		this.continueTimer.Stop();
		this.continueButton.Enabled = ((ActivationLimit)this.chj()).HasBlockingChildLimit(this.chb.evo());
		this.continueButton.Text = ReportHelper.FormatMessage(StringTable.erk(-510159465), new object[0]);
		this.chh(true);
	}

	private void ContinueButton_Click(object sender, EventArgs e)
	{
		this.ValidateActivation();
	}

	private void CancelButton_Click(object sender, EventArgs e)
	{
		base.chg(ActionResult.Failure);
	}

	private void ExtendButton_Click(object sender, EventArgs e)
	{
		this.RequestActivationCheck();
	}

	private void ProductPageLabel_Click(object sender, EventArgs e)
	{
		this.OpenProductPage();
	}

	private void OnlineButton_Click(object sender, EventArgs e)
	{
		this.RequestOnlineActivation();
	}

	private void PhoneButton_Click(object sender, EventArgs e)
	{
		this.RequestPhoneActivation();
	}

	protected internal override void ApplyFonts()
	{
		base.ApplyFonts();
		this.onlineButton.Font = this.chi().evq();
		this.phoneButton.Font = this.chi().evq();
	}

	/// <summary>
	/// F6 runs the same path as the Extend button and marks the key handled. F7 opens phone
	/// activation only when code activation is allowed.
	/// </summary>
	protected internal override void OnKeyDown(object sender, KeyEventArgs e)
	{
		switch (e.KeyCode)
		{
		case Keys.F6:
			e.Handled = true;
			this.ExtendButton_Click(this.extendButton, EventArgs.Empty);
			break;
		case Keys.F7:
			if (((ActivationLimit)this.chj()).GetCanActivateByCode())
			{
				this.PhoneButton_Click(this.phoneButton, EventArgs.Empty);
			}
			break;
		}
		base.OnKeyDown(sender, e);
	}

	private void MoreInfoLabel_Click(object sender, EventArgs e)
	{
		this.__n21b49dc34e7f0aad2953b9b7();
	}
}
