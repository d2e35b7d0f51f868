/*
 * Runs product activation behind a progress panel and then shows either a success step or an error
 * step. When the accept button gets focus on a shown panel that allows closing, StartValidation
 * asks the license limit to begin activation and passes ValidationCompleted as the callback. That
 * callback turns the worker's result into one of three outcomes: a continue button, an error panel
 * with Try Again and Help buttons, or an immediate action result. Progress is shown with a marquee
 * bar, or with a one-second timer where the marquee style cannot be set. Cancelling, or destroying
 * the window handle, cancels an unfinished worker.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using DeployLX.Licensing.v5;

internal sealed class ActivationProgressForm : ThemedFormBase
{
    /// <summary>
    /// Only created when setting the marquee style throws; null otherwise, and StartValidation and
    /// OnTryAgainClick test for null to choose between the timer and the marquee.
    /// </summary>
    private Timer progressTimer;
    private Button cancelButton, helpButton, tryAgainButton;
    private ProgressBar progressBar;
    private ShadowLabel operationLabel, errorLabel, waitLabel;
    private Panel errorPanel;
    private Button detailsButton;
    private PropertyBag properties;
    /// <summary>
    /// Replaced on each StartValidation call and null before the first one; the completion, cancel
    /// and timer handlers all read it.
    /// </summary>
    private ValidationWorker worker;
    private PictureBox errorPicture;

    public ActivationProgressForm(ILimitHost2 limit, PropertyBag values) : base((Limit)limit)
    {
        InitializeComponent();
        // Kept so that each activation attempt, including retries, passes the same values to
        // BeginActivation.
        properties = values;

        try
        {
            // If this throws, the catch falls back to a timer, which is only enabled later in
            // StartValidation.
            progressBar.Style = ProgressBarStyle.Marquee;
        }
        catch
        {
            // Operating system does not support marquee
            progressTimer = new Timer();
            // With Maximum set to 10, one full sweep of the bar takes about ten seconds.
            progressTimer.Interval = 1000;
            progressTimer.Tick += new EventHandler(OnTimerTick);                
        }

        errorPicture.Image = ImageResources2.GetToolbar();
    }
    
    protected override void Dispose(bool disposing)
    {
        base.Dispose(disposing);
    }

    /// <summary>
    /// The error panel starts hidden until ShowError, and waitLabel sits at the same spot as
    /// operationLabel; the cancel, Try Again and Help buttons are created in OnReset, not here.
    /// </summary>
    private void InitializeComponent()
    {
        progressBar = new ProgressBar();
		operationLabel = new ShadowLabel();
		errorPanel = new Panel();
		errorPicture = new PictureBox();
		detailsButton = new SkinnedButton();
		errorLabel = new ShadowLabel();
		waitLabel = new ShadowLabel();
		errorPanel.SuspendLayout();
		SuspendLayout();
		// 
		// progressBar
		// 
		progressBar.Location = new Point(146, 160);
		progressBar.Maximum = 10;
		progressBar.Name = "progressBar";
		progressBar.Size = new Size(392, 23);
		progressBar.TabIndex = 0;
		// 
		// operationLabel
		// 
		operationLabel.AutoSize=true;
		operationLabel.BackColor = Color.Transparent;
		operationLabel.Location = new Point(147, 131);
		operationLabel.Name = "operationLabel";
		operationLabel.Size = new Size(0, 13);
		operationLabel.TabIndex = 1;
		operationLabel.SetThemeFont(ThemeFont.Medium);
		// 
		// errorPanel
		// 
		errorPanel.BackColor = Color.Transparent;
		errorPanel.Controls.Add(errorPicture);
		errorPanel.Controls.Add(detailsButton);
		errorPanel.Controls.Add(errorLabel);
		errorPanel.Location = new Point(146, 212);
		errorPanel.Name = "errorPanel";
		errorPanel.Size = new Size(395, 116);
		errorPanel.TabIndex = 3;
		errorPanel.Visible = false;
		// 
		// errorPicture
		// 
		errorPicture.Location = new Point(0, 0);
		errorPicture.Name = "errorPicture";
		errorPicture.Size = new Size(48, 48);
		errorPicture.TabIndex = 6;
		errorPicture.TabStop = false;
		// 
		// detailsButton
		// 
		detailsButton.Location = new Point(297, 88);
		detailsButton.Name = "detailsButton";
		detailsButton.Size = new Size(95, 26);
		detailsButton.TabIndex = 5;
		detailsButton.Text = "Details ...";
		detailsButton.Click += new EventHandler(OnDetailsClick);
		// 
		// errorLabel
		// 
		errorLabel.Location = new Point(54, 0);
		errorLabel.Name = "errorLabel";
		errorLabel.Size = new Size(341, 72);
		errorLabel.TabIndex = 2;
		errorLabel.Text = "The following error has occured while activating this software.";
		errorLabel.SetThemeFont(ThemeFont.Medium);
		// 
		// waitLabel
		// 
		waitLabel.AutoSize=true;
		waitLabel.BackColor = Color.Transparent;
		waitLabel.Location = new Point(147, 131);
		waitLabel.Name = "waitLabel";
		waitLabel.Size = new Size(126, 15);
		waitLabel.TabIndex = 4;
		waitLabel.Text = "Activating ... Please Wait.";
		waitLabel.SetThemeFont(ThemeFont.Medium);
		waitLabel.Visible = false;
		// 
		// ActivationProgressForm
		// 
		Controls.Add(operationLabel);
		Controls.Add(waitLabel);
		Controls.Add(errorPanel);
		Controls.Add(progressBar);
		Name = "ActivationProgressForm";
		errorPanel.ResumeLayout(false);
		ResumeLayout(false);
		PerformLayout();
    }        
    protected override void DestroyHandle()
    {
        base.DestroyHandle();
        
        // Stops a running activation once the window is gone; a late completion that finds no
        // Parent returns early in ValidationCompleted.
        if (worker != null && !worker.IsFinished())
        {
            worker.Cancel();
        }
    }
    protected void StartValidation()
    {
        ILimitHost2 limit = GetLicenseLimit() as ILimitHost2;

        operationLabel.Text = ReportHelper.FormatMessage("VCActivatingOperation", new object[0]);
        // The worker that is returned replaces any earlier one, so later handlers always see the
        // latest attempt.
        worker = limit.BeginActivation(GetHost().GetContext(), true, properties, new EventHandler(ValidationCompleted));
        if (progressTimer != null) progressTimer.Enabled = true;
    }
    /// <summary>
    /// The button text and visibility depend on CanClose: when it is true, Try Again and Help are
    /// hidden and Cancel uses the activating text; otherwise both are shown and Cancel uses the
    /// error text.
    /// </summary>
    protected internal override void OnReset()
    {
        if (CanClose())
        {
            cancelButton = CreateButton("PanelActivatingLicenseCancelButton", 30);
        }
        else
        {
            cancelButton = CreateButton("PanelErrorCancelButton", 30);                    
        }
        cancelButton.Click += new EventHandler(OnCancelClick);
        tryAgainButton = CreateDefaultButton("Tr&y Again");
        tryAgainButton.Click += new EventHandler(OnTryAgainClick);

        tryAgainButton.Visible = !CanClose();
        helpButton = CreateDefaultButton("Help ...");
        helpButton.Image = ImageResources2.GetLogo();
        helpButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        helpButton.Click += new EventHandler(OnHelpClick);

        helpButton.Visible = !CanClose();
        // Escape maps to Cancel and Enter maps to Try Again.
        GetHost().CancelButton = cancelButton;
        GetHost().AcceptButton = tryAgainButton;
    }

    #region Event Handlers
    private void ValidationCompleted(object sender, EventArgs e)
    {
        // A panel that has no parent has been detached, so its result is ignored.
        if (this.Parent == null)
        {
            return;
        }
        switch (worker.GetResult())
        {
            case ValidationResult.Valid:
                // The success and error paths update controls, so they are queued on the form's
                // thread with BeginInvoke; Retry and Canceled go straight to RunAction.
                this.BeginInvoke(new MethodInvoker(this.ShowSuccess));
                return;
            case ValidationResult.Retry:
                RunAction(ActionResult.Retry);
                return;
            case ValidationResult.Canceled:
                RunAction(ActionResult.Incomplete);
                return;
            default:
                this.BeginInvoke(new MethodInvoker(this.ShowError));
                return;
        }
    }

    private void ShowSuccess()
    {
        SetVisibility(TriBoolValue.Default, new Control[] { waitLabel, progressBar, cancelButton, operationLabel });
        RefreshHost();
        // Clicking this button reports Success; it becomes the accept button and takes focus.
        Button continueButton = CreateDefaultButton("21003");
        continueButton.Click += new EventHandler(OnContinueClick);
        GetHost().AcceptButton = continueButton;
        continueButton.Select();
    }

    private void ShowError()
    {
        cancelButton.Text = ReportHelper.FormatMessage("PanelErrorCancelButton", new object[0]);
        SetVisibility(TriBoolValue.Yes, new Control[] { errorPanel, tryAgainButton, helpButton });
        tryAgainButton.Select();
        // Switching to Blocks stops the marquee animation while the error is shown.
        progressBar.Style = ProgressBarStyle.Blocks;
    }

    /// <summary>
    /// Undoes ShowError, restarts whichever progress animation is in use, and starts a new
    /// activation.
    /// </summary>
    private void OnTryAgainClick(object sender, EventArgs e)
    {
        cancelButton.Text = ReportHelper.FormatMessage("PanelActivatingLicenseCancelButton", new object[0]);
        SetVisibility(TriBoolValue.No, new Control[] { errorPanel, tryAgainButton, helpButton });
        if (progressTimer != null)
        {
            progressTimer.Enabled = true;
        }
        else
        {
            progressBar.Style = ProgressBarStyle.Marquee;
        }
        StartValidation();
    }

    private void OnDetailsClick(object sender, EventArgs e)
    {
        LicenseValidatedEventArgs err = new LicenseValidatedEventArgs(GetLicenseLimit().GetLicense(), Host.GetContext(), Host.GetContext().GetLatestRecord());
        SecureLicenseProvider.RaiseUpdate(err);
        // If a handler of the update event accepts the latest record, the details view is not
        // opened.
        if (err.IsAccepted()) return;

        ValidationRecordCollection col = new ValidationRecordCollection(new ValidationRecord[] { Host.GetContext().GetLatestRecord() });
        base.OpenChildFormDefault(new ValidationView(null, null, ReportHelper.FormatMessage("ErrorProductActivationFailed", new object[0]), col, true), null);
    }

    private void OnContinueClick(object sender, EventArgs e)
    {
        RunAction(ActionResult.Success);
    }

    private void OnCancelClick(object sender, EventArgs e)
    {
        // A finished worker ends the panel as Incomplete; a running one is only cancelled, and its
        // outcome then comes through ValidationCompleted.
        if (worker.IsFinished())
        {
            RunAction(ActionResult.Incomplete);
            return;
        }
        worker.Cancel();
    }

    private void OnTimerTick(object sender, EventArgs e)
    {
        progressBar.Increment(1);
        // The bar wraps around: the tick that takes it from 9 to 10 resets it to 0.
        if (progressBar.Value == progressBar.Maximum) progressBar.Value = progressBar.Minimum;
        if (worker.IsFinished())
        {
            progressTimer.Enabled = false;
            progressBar.Value = progressBar.Minimum;
        }
    }

    private void OnHelpClick(object sender, EventArgs e)
    {
        RunAction(ActionResult.Incomplete);
    }


    #endregion



    protected internal override void FocusAcceptButton(bool shown)
    {
        base.FocusAcceptButton(shown);

        if (AllowClose && shown)
        {
            StartValidation();
        }
    }
}
