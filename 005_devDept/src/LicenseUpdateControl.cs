/*
 * A themed page that runs server validation for a set of limits, shows progress, and then shows
 * success or failure. RefreshValidation starts one LimitValidation for each limit that has
 * servers. Every completion calls OnValidationComplete, which waits until all workers have
 * finished before choosing an outcome. The validations array is shared by the completion handler,
 * the progress timer, the cancel button and DestroyHandle; DestroyHandle cancels workers that are
 * still running. The HandCursorPictureBox in the same file gives window messages to
 * NativeHandles.FixCursor while its cursor is the hand cursor.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DeployLX.Licensing.v5;

internal sealed partial class ValidationProgressPage : ThemedFormBase {
    private LimitValidation[] validations;
    private Limit[] limits;
    private Timer progressTimer;
    private Button cancelButton;
    private Button optionsButton;
    private Button retryButton;
    private bool allSilent;
    private ProgressBar progressBar;
    private ShadowLabel statusLabel;
    private Panel failurePanel;
    private ShadowLabel failureLabel;
    private Button detailsButton;
    private PictureBox failurePicture;
    private ShadowLabel successLabel;

    /// <summary>
    /// If setting the marquee style throws, a one-second timer animates the bar instead.
    /// progressTimer stays null otherwise, and later code checks it to pick between the two modes.
    /// </summary>
    public ValidationProgressPage(Limit[] limits) : base((Limit)null) {
        InitializeComponent();
        try {
            progressBar.Style = ProgressBarStyle.Marquee;
        } catch {
            progressTimer = new Timer();
            progressTimer.Interval = 1000;
            progressTimer.Tick += new EventHandler(progressTimer_Tick);
        }
        failurePicture.Image = ImageResources2.GetToolbar();
        this.limits = limits;
        allSilent = true;
        // allSilent stays true only when every limit reports silent, and it also stays true for an
        // empty array. It selects the wording of the status and failure messages. Each limit must
        // implement ILimitCounter for the cast to work.
        foreach (Limit limit in limits) {
            if (!((ILimitCounter)limit).IsSilent()) {
                allSilent = false;
                break;
            }
        }
    }

    protected override void Dispose(bool disposing) {
        base.Dispose(disposing);
    }

    private void InitializeComponent() {
        progressBar = new ProgressBar();
        statusLabel = new ShadowLabel();
        failurePanel = new Panel();
        failurePicture = new PictureBox();
        detailsButton = new SkinnedButton();
        failureLabel = new ShadowLabel();
        successLabel = new ShadowLabel();
        failurePanel.SuspendLayout();
        this.SuspendLayout();
        // 
        // progressBar
        // 
        progressBar.Location = new Point(146, 160);
        progressBar.Maximum = 10;
        progressBar.Name = StringTable.GetString(-510152378);
        progressBar.Size = new Size(392, 23);
        progressBar.TabIndex = 0;
        // 
        // statusLabel
        // 
        statusLabel.AutoSize = true;
        statusLabel.Location = new Point(143, 131);
        statusLabel.Name = StringTable.GetString(-510164003);
        statusLabel.Size = new Size(4, 17);
        statusLabel.TabIndex = 1;
        statusLabel.SetThemeFont(ThemeFont.Medium);
        statusLabel.BackColor = Color.Transparent;
        // 
        // failurePanel
        // 
        failurePanel.BackColor = Color.Transparent;
        failurePanel.Controls.Add(failurePicture);
        failurePanel.Controls.Add(detailsButton);
        failurePanel.Controls.Add(failureLabel);
        failurePanel.Location = new Point(146, 212);
        failurePanel.Name = StringTable.GetString(-510152531);
        failurePanel.Size = new Size(395, 116);
        failurePanel.TabIndex = 3;
        failurePanel.Visible = false;
        // 
        // failurePicture
        // 
        failurePicture.Location = new Point(0, 0);
        failurePicture.Name = StringTable.GetString(-510152517);
        failurePicture.Size = new Size(48, 48);
        failurePicture.TabIndex = 6;
        failurePicture.TabStop = false;
        // 
        // detailsButton
        // 
        detailsButton.Location = new Point(297, 88);
        detailsButton.Name = StringTable.GetString(-510152567);
        detailsButton.Size = new Size(95, 26);
        detailsButton.TabIndex = 5;
        detailsButton.Text = StringTable.GetString(-510152552);
        detailsButton.Click += new EventHandler(detailsButton_Click);
        // 
        // failureLabel
        // 
        failureLabel.Location = new Point(54, 0);
        failureLabel.Name = StringTable.GetString(-510152458);
        failureLabel.Size = new Size(341, 72);
        failureLabel.TabIndex = 2;
        failureLabel.SetThemeFont(ThemeFont.Medium);
        // 
        // successLabel
        // 
        successLabel.AutoSize = true;
        successLabel.Location = new Point(144, 131);
        successLabel.Name = StringTable.GetString(-510152670);
        successLabel.Size = new Size(122, 17);
        successLabel.TabIndex = 4;
        successLabel.Text = StringTable.GetString(-510164172);
        successLabel.SetThemeFont(ThemeFont.Medium);
        successLabel.Visible = false;
        successLabel.BackColor = Color.Transparent;
        successLabel.Scale(ScalingHelper.ScalingLevel);
        // 
        // ValidationProgressPage
        // 
        this.Controls.Add(successLabel);
        this.Controls.Add(failurePanel);
        this.Controls.Add(statusLabel);
        this.Controls.Add(progressBar);
        this.Name = StringTable.GetString(-510164213);
        failurePanel.ResumeLayout(false);
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    /// <summary>
    /// Once the window handle is gone, any worker still running is cancelled.
    /// </summary>
    protected override void DestroyHandle() {
        base.DestroyHandle();
        if (validations != null) {
            foreach (LimitValidation validation in validations) {
                if (validation != null && validation.Validation != null && !validation.Validation.IsFinished()) {
                    validation.Validation.Cancel();
                }
            }
        }
    }

    /// <summary>
    /// The array is created once and kept across retries, so finished results survive a retry.
    /// </summary>
    public void RefreshValidation() {
        statusLabel.Text = ReportHelper.FormatMessage(allSilent ? StringTable.GetString(-510164158) : StringTable.GetString(-510164125), new object[0]);
        if (validations == null) {
            validations = new LimitValidation[limits.Length];
        }
        for (int i = 0; i < limits.Length; i++) {
            // A limit with no servers never gets a worker, and its slot stays null.
            if (((IRetryPolicy)limits[i]).GetServers().Count != 0) {
                // A new worker starts when the slot is empty, has no worker, or holds a finished
                // result other than Valid or Retry. Because && binds tighter than ||, running
                // workers and finished Valid or Retry workers are kept. A finished Invalid worker
                // is restarted.
                if (validations[i] == null || validations[i].Validation == null || validations[i].Validation.IsFinished() && validations[i].Result != ValidationResult.Valid && validations[i].Result != ValidationResult.Retry) {
                    validations[i] = new LimitValidation((ILimitCounter)limits[i], Host.GetContext(), new EventHandler(OnValidationComplete));
                }
            }
        }
    }

    protected internal override void OnReset() {
        if (progressTimer != null) {
            progressTimer.Enabled = true;
        }
        // CanClose decides the cancel button's text and whether the Retry and Options buttons are
        // visible. Retry becomes the host's accept button.
        failureLabel.Text = ReportHelper.FormatMessage(allSilent ? StringTable.GetString(-510164345) : StringTable.GetString(-510164316), new object[0]);
        if (CanClose()) {
            cancelButton = CreateButton(StringTable.GetString(-510152632), 30);
        } else {
            cancelButton = CreateButton(StringTable.GetString(-510152614), 30);
        }
        cancelButton.Click += new EventHandler(cancelButton_Click);
        retryButton = CreateDefaultButton(StringTable.GetString(-510151766));
        retryButton.Click += new EventHandler(retryButton_Click);
        retryButton.Visible = !CanClose();
        optionsButton = CreateDefaultButton(StringTable.GetString(-510151060));
        optionsButton.Image = ImageResources2.GetLogo();
        optionsButton.TextImageRelation = TextImageRelation.ImageBeforeText;
        optionsButton.Click += new EventHandler(optionsButton_Click);
        optionsButton.Visible = !CanClose();
        GetHost().CancelButton = cancelButton;
        GetHost().AcceptButton = retryButton;
    }

    private void OnValidationComplete(object sender, EventArgs e) {
        // Completions that arrive after the page has been removed from its parent are ignored.
        if (this.Parent == null) {
            return;
        }
        bool allValid = true;
        bool canceled = false;
        bool retry = false;
        foreach (LimitValidation validation in validations) {
            if (validation != null) {
                // Any unfinished worker stops the check, so only the last completion decides the
                // outcome. Null slots are skipped, and if every slot is null, allValid stays true
                // and success is shown.
                if (validation.Validation != null && !validation.Validation.IsFinished()) {
                    return;
                }
                canceled |= validation.Result == ValidationResult.Canceled;
                retry |= validation.Result == ValidationResult.Retry;
                // Retry counts as valid here, but the retry branch below is checked first.
                // Canceled outranks Retry, which outranks success. For example, one Canceled
                // result and one Valid result produce Incomplete.
                allValid &= validation.Result == ValidationResult.Retry || validation.Result == ValidationResult.Valid;
            }
        }
        if (canceled) {
            RunAction(ActionResult.Incomplete);
            return;
        }
        if (retry) {
            RunAction(ActionResult.Retry);
            return;
        }
        if (allValid) {
            // Success and failure views are queued onto the control's thread with BeginInvoke.
            this.BeginInvoke(new MethodInvoker(ShowSuccess));
            return;
        }
        this.BeginInvoke(new MethodInvoker(ShowFailure));
    }

    private void ShowSuccess() {
        SetVisibility((TriBool)TriBoolValue.Default, new Control[] { successLabel, progressBar, cancelButton, statusLabel });
        RefreshHost();
        Button continueButton = CreateDefaultButton(StringTable.GetString(-510151747));
        continueButton.Click += new EventHandler(continueButton_Click);
        GetHost().AcceptButton = continueButton;
        continueButton.Select();
    }

    private void ShowFailure() {
        // Switching the bar to Blocks ends the marquee animation.
        cancelButton.Text = ReportHelper.FormatMessage(StringTable.GetString(-510152614), new object[0]);
        SetVisibility((TriBool)TriBoolValue.Yes, new Control[] { failurePanel, retryButton, optionsButton });
        retryButton.Select();
        progressBar.Style = ProgressBarStyle.Blocks;
    }

    private void continueButton_Click(object sender, EventArgs e) {
        RunAction(ActionResult.SuccessAndClose);
    }

    /// <summary>
    /// When every worker has finished (null slots count as finished), the page closes with
    /// FailureAndClose. Otherwise it only cancels the workers, and the completion handler reports
    /// the outcome afterwards.
    /// </summary>
    private void cancelButton_Click(object sender, EventArgs e) {
        bool finished = true;
        foreach (LimitValidation validation in validations) {
            finished &= validation == null || validation.Validation.IsFinished();
        }
        if (finished) {
            RunAction(ActionResult.FailureAndClose);
            return;
        }
        foreach (LimitValidation validation in validations) {
            if (validation != null) {
                validation.Validation.Cancel();
            }
        }
    }

    /// <summary>
    /// The bar steps 1 per tick and wraps back to the minimum on reaching the maximum of 10, so it
    /// shows 0 through 9. The timer stops and the bar resets once no worker is running.
    /// </summary>
    private void progressTimer_Tick(object sender, EventArgs e) {
        progressBar.Increment(1);
        if (progressBar.Value == progressBar.Maximum) {
            progressBar.Value = progressBar.Minimum;
        }
        foreach (LimitValidation validation in validations) {
            if (validation != null && validation.Validation != null && !validation.Validation.IsFinished()) {
                return;
            }
        }
        progressTimer.Enabled = false;
        progressBar.Value = progressBar.Minimum;
    }

    private void optionsButton_Click(object sender, EventArgs e) {
        RunAction(ActionResult.Incomplete);
    }

    /// <summary>
    /// Reverses the failure view and restarts the animation in whichever mode is in use.
    /// RefreshValidation then restarts only the failed workers.
    /// </summary>
    private void retryButton_Click(object sender, EventArgs e) {
        cancelButton.Text = ReportHelper.FormatMessage(StringTable.GetString(-510152632), new object[0]);
        SetVisibility((TriBool)TriBoolValue.No, new Control[] { failurePanel, retryButton, optionsButton });
        if (progressTimer != null) {
            progressTimer.Enabled = true;
        } else {
            progressBar.Style = ProgressBarStyle.Marquee;
        }
        RefreshValidation();
    }

    /// <summary>
    /// Shows the context's last validation record in a child view.
    /// </summary>
    private void detailsButton_Click(object sender, EventArgs e) {
        ValidationRecordCollection records = new ValidationRecordCollection(new ValidationRecord[] { GetHost().GetContext().GetLastValidation() });
        base.OpenChildFormDefault(new ValidationView(null, null, ReportHelper.FormatMessage(StringTable.GetString(-510151807), new object[0]), records, true), null);
    }

    protected internal override void FocusAcceptButton(bool active) {
        base.FocusAcceptButton(active);
        // Validation restarts on focus only when the page may close and is active.
        if (AllowClose && active) {
            RefreshValidation();
        }
    }

    private sealed partial class LimitValidation {
        public ValidationWorker Validation;
        public ValidationResult Result;
        EventHandler handler;

        /// <summary>
        /// Result starts as Invalid and stays that way until completion updates it. The page's
        /// handler is stored, and the worker is started with this object's own completion callback.
        /// </summary>
        public LimitValidation(ILimitCounter limit, SecureLicenseContext context, EventHandler handler) {
            Result = ValidationResult.Invalid;
            this.handler = handler;
            Validation = limit.StartValidation(context, true, new EventHandler(handler_ValidationComplete));
        }
    }
}


// PictureBox with a hand cursor fix.
internal sealed class HandCursorPictureBox : PictureBox {
    public HandCursorPictureBox() {
    }

    /// <summary>
    /// When the cursor is the hand cursor and FixCursor returns true, the message is consumed and
    /// the base WndProc never sees it.
    /// </summary>
    protected override void WndProc(ref Message m) {
        if (Cursor == Cursors.Hand && NativeHandles.FixCursor(ref m))
            return;
        base.WndProc(ref m);
    }
}
