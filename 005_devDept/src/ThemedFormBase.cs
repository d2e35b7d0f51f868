/*
 * Themed WinForms user control used as the base for pages shown inside a LicenseForm host. Most
 * helpers go through the Host field to add controls, show child views and dialogs, run actions and
 * read theme colors, fonts and settings, so Host has to be set before they are called. OnChanged
 * moves to the UI thread, reapplies the theme recursively over child controls, raises the change
 * handlers and repaints. The dialog helpers likewise re-enter themselves through Invoke when
 * called off the UI thread, and Ctrl+Alt+F10 and Ctrl+Alt+F11 import or refresh a license file.
 */
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.IO;
using DeployLX.Licensing.v5;

using System;

internal class ThemedFormBase : System.Windows.Forms.UserControl
{
    #region Events

    /// <summary>
    /// Backing delegate for change notification; AddChangeHandler and RemoveChangeHandler update
    /// it, and HandleChanged invokes it.
    /// </summary>
    private EventHandler changed;

    #endregion Events

    #region Fields

    /// <summary>
    /// Set by OpenChildForm together with IsPendingReplace just before the host shows the child
    /// view.
    /// </summary>
    internal ActionCallback PendingView;

    internal bool IsPendingReplace;

    /// <summary>
    /// Never assigned in this class; ApplyTheme, GetThemeColor and GetStringOrDefault fall back
    /// when it is null, while most other helpers dereference it directly.
    /// </summary>
    internal LicenseForm Host;

    /// <summary>
    /// Mirrored to the host by SetLocked.
    /// </summary>
    private bool locked;

    internal bool AllowClose = true;

    private bool allowInteraction = true;

    #endregion Fields

    #region Properties
    #endregion Properties

    #region Constructors

    /// <summary>
    /// Turns on double-buffered user painting so OnPaint draws the whole surface, then sets a 684
    /// by 421 size, 8-pixel padding and DPI scaling; the font comes from LicenseForm.CreateFont
    /// with two candidate family names, and the inherited Font is kept when that returns null.
    /// </summary>
    protected ThemedFormBase(Limit limit)
    {

        Application.EnableVisualStyles();

        this.licenseLimit = limit;

        SetStyle(ControlStyles.ContainerControl | ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer, true);

        this.Size = new Size(684, 421);
        this.BackColor = SuperFormTheme.DefaultBackColor;
        this.DockPadding.All = 8;
        SetStyle(ControlStyles.SupportsTransparentBackColor, false);
        BackgroundImageLayout = ImageLayout.None;
        this.AutoScaleMode = AutoScaleMode.Dpi;
        this.Font = LicenseForm.CreateFont(9f, FontStyle.Regular, new string[] { StringTable.Get(-510188695), StringTable.Get(-510188680) }) ?? this.Font;
    }

    /// <summary>
    /// Passes a null limit, so GetLicenseLimit returns null for controls made this way.
    /// </summary>
    private ThemedFormBase() : this((Limit)null)
    {
    }
    #endregion Constructors

    #region Methods

    /// <summary>
    /// Lock-free add: combines the handler with a snapshot of changed and swaps the result in with
    /// CompareExchange, retrying whenever the field no longer equals the snapshot, so concurrent
    /// adds are not lost.
    /// </summary>
    public void AddChangeHandler(EventHandler value)
    {
        EventHandler handler;
        EventHandler handler2;
        handler = changed;
        do
        {
            handler2 = handler;
            EventHandler handler3 = (EventHandler)System.Delegate.Combine(handler2, value);
            handler = System.Threading.Interlocked.CompareExchange<EventHandler>(ref changed, handler3, handler2);
        }
        while ((object)handler != (object)handler2);
    }

    /// <summary>
    /// Same compare-and-swap loop as AddChangeHandler; removing a handler that was never added
    /// leaves the delegate unchanged.
    /// </summary>
    public void RemoveChangeHandler(EventHandler value)
    {
        EventHandler handler;
        EventHandler handler2;
        handler = changed;
        do
        {
            handler2 = handler;
            EventHandler handler3 = (EventHandler)System.Delegate.Remove(handler2, value);
            handler = System.Threading.Interlocked.CompareExchange<EventHandler>(ref changed, handler3, handler2);
        }
        while ((object)handler != (object)handler2);
    }

    /// <summary>
    /// From another thread, Invoke blocks until the UI thread has finished HandleChanged.
    /// </summary>
    protected internal virtual void OnChanged(EventArgs e)
    {
        if (InvokeRequired)
        {
            Invoke(new EventHandler(HandleChanged), new object[] { this, e });
            return;
        }
        HandleChanged(this, e);
    }

    /// <summary>
    /// Order matters: the theme is applied first, so handlers run against restyled controls, and
    /// Invalidate(true) then repaints this control and its children.
    /// </summary>
    private void HandleChanged(object sender, EventArgs e)
    {
        ApplyTheme();
        // changed is null when no handler has been added.
        if (changed != null)
            changed(this, e);
        Invalidate(true);
    }
    #endregion
    #region Methods

    public LicenseForm GetHost()
    {
        return Host;
    }
    /// <summary>
    /// Set only by the constructor.
    /// </summary>
    private Limit licenseLimit;

    public Limit GetLicenseLimit()
    {
        return licenseLimit;
    }

    public virtual bool IsLocked()
    {
        return locked;
    }

    /// <summary>
    /// Forwarded to the host only when one is attached.
    /// </summary>
    public virtual void SetLocked(bool value)
    {
        locked = value;
        if (Host != null)
            Host.SetLocked(value);
    }

    public bool CanClose()
    {
        return AllowClose;
    }
    public bool CanInteract()
    {
        return allowInteraction;
    }
    public void SetAllowInteraction(bool value)
    {
        allowInteraction = value;
    }
    #endregion

    #region Protected Methods

    /// <summary>
    /// Replaces the default paint with PaintContent, which calls the base background and paint
    /// itself before drawing.
    /// </summary>
    protected override void OnPaint(PaintEventArgs e)
    {
        PaintContent(e);
    }

    /// <summary>
    /// With a themed dialog image, it draws the slice of that image that lines up with this
    /// control; otherwise it draws a radial gradient ellipse at (Width-400, Height-300) sized 700
    /// by 600, e.g. for 684 by 421 the ellipse is centred at (634, 421), fading from the theme
    /// centre color to transparent near the bottom-right corner.
    /// </summary>
    internal void PaintContent(System.Windows.Forms.PaintEventArgs e)
    {
        base.OnPaintBackground(e);
        base.OnPaint(e);

        Image bg = null;
        if (Host != null && Host.GetTheme() != null)
            bg = Host.GetImage((Image)Host.GetTheme().GetResources().GetValue("EdgeColor_DialogColor", new string[] { "DialogColor" }), null);
        if (bg != null)
        {
            // The source rectangle starts at the parent's location, or at this control's own
            // location when there is no parent, and is the size of this control.
            Point point = this.Parent == null ? this.Location : this.Parent.Location;
            e.Graphics.DrawImage(bg, 0, 0, new Rectangle(point.X, point.Y, this.Width, this.Height), GraphicsUnit.Pixel);
        }
        else
        {
            Rectangle rect = new Rectangle(this.Width - 400, this.Height - 300, 700, 600);

            using (GraphicsPath path = new GraphicsPath())
            {
                path.AddEllipse(rect);
                using (PathGradientBrush brush = new PathGradientBrush(path))
                {
                    brush.CenterColor = GetThemeColor(Color.FromArgb(119, 145, 191), "EdgeColor_DialogCenter", "DialogCenter", "DialogColor");
                    brush.SurroundColors = new Color[] { Color.Transparent };
                    e.Graphics.FillPath(brush, path);
                }
            }
        }
        // In the designer, a 170 by 21 black strip marks the bottom-left corner.
        if (this.DesignMode)
            e.Graphics.FillRectangle(Brushes.Black, new Rectangle(0, this.Height - 21, 170, 21));
    }

    protected internal virtual void OnSessionChanged(SecureLicenseContext context)
    {
    }

    // --- must be overriden
    protected internal virtual void OnReset()
    {
        throw new NotSupportedException("AddControlls");
    }

    protected internal virtual void FocusAcceptButton(bool charsCountError)
    {
        // Focuses the host's AcceptButton only when it is a Control.
        Control acceptControl = this.Host.AcceptButton as Control;
        if (acceptControl != null)
            acceptControl.Focus();
    }

    // --- Control building attributes

    protected Button CreateButton(string id, int width)
    {
        // Height is 27 scaled pixels; width is 95 scaled pixels unless the measured caption is
        // wider, e.g. at scale 1 a caption measuring 120.3 gets Ceiling(120.3) + 20 = 141, while a
        // 60-pixel caption gets 95.
        SkinnedButton button = new SkinnedButton();
        button.Height = (int)(27 * ScalingHelper.ScalingLevel.Height);
        button.Top = 2;
        button.Name = id;
        button.Text = ReportHelper.FormatMessage(id);
        // The 1 by 1 bitmap only supplies a Graphics for measuring; the text is measured with
        // typographic spacing and hotkey prefixes shown, wrapped at the host's width.
        using (Bitmap bitmap = new Bitmap(1, 1, System.Drawing.Imaging.PixelFormat.Format32bppArgb))
        {
            using (Graphics g = Graphics.FromImage(bitmap))
            {
                StringFormat stringFormat = new StringFormat(StringFormat.GenericTypographic);
                stringFormat.HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.Show;
                SizeF size = g.MeasureString(button.Text, this.Font, GetHost().Width, stringFormat);
                float buttonWidth = 95 * ScalingHelper.ScalingLevel.Width;
                if (size.Width > buttonWidth)
                {
                    button.Width = (int)Math.Ceiling(size.Width) + (int)(20 * ScalingHelper.ScalingLevel.Width);
                }
                else
                    button.Width = (int)buttonWidth;
            }
        }
        AddControl(button, width);
        return button;
    }

    protected Button CreateDefaultButton(string id)
    {
        return this.CreateButton(id, -1);
    }

    protected Label CreateLabel(string text, string id, System.Drawing.Image icon, int width)
    {
        DeployLX.Licensing.v5.ThemeLabel label = new DeployLX.Licensing.v5.ThemeLabel();
        // A null text shows the id itself; otherwise the text goes through
        // ReportHelper.FormatMessage.
        label.Text = (text == null ? id : ReportHelper.FormatMessage(text));
        label.SetThemeId(id);
        label.Image = icon;
        label.AutoSize = true;
        label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        label.BackColor = Color.Transparent;
        label.SetColorNames(new string[] { "EdgeColor_LabelColor", "LabelColor" });
        label.Top = -1;
        AddControl(label, width);
        // The width is taken while AutoSize is still on, after AddControl, so the label keeps its
        // natural width plus 8 once it is fixed at height 32.
        int labelWidth = label.Width;
        label.AutoSize = false;
        label.Height = 32;
        label.Width = labelWidth + 8;
        label.Top = 0;
        return label;
    }

    protected Label CreateImageLabel(string text, string id, System.Drawing.Image icon)
    {
        return this.CreateLabel(text, id, icon, -1);
    }

    // --- Control registration

    protected void AddControl(Control control, int width)
    {
        this.Host.AddControl(control, width);
    }

    protected void AddControlAtEnd(Control control)
    {
        this.Host.AddControl(control, -1);
    }

    protected void RefreshHost()
    {
        this.Host.RefreshHost();
    }

    protected void SetTextPair(string text, string helpId)
    {
        this.Host.SetTextPair(text, helpId);
    }

    // --- Control interaction methods

    protected void RunAction(ActionResult result)
    {
        this.Host.RunAction(result);
    }

    public void ShowView(string id, ActionCallback v, bool z)
    {
        // The limit must implement ILicenseLimit; otherwise the as cast passes null to ShowLimit.
        this.NavigateToSection(GetLicenseLimit() as ILicenseLimit, id, v, z);
    }

    public void NavigateTo(string id, ActionCallback v)
    {
        this.ShowView(id, v, false);
    }

    public void NavigateToSection(ILicenseLimit appLicense, string id, ActionCallback v, bool z)
    {
        this.Host.GetContext().ShowLimit(appLicense, id, v, z);
    }

    protected void OpenChildForm(ThemedFormBase subForm, ActionCallback back, bool startVerification)
    {
        // The return callback and flag are recorded before the host is asked to show subForm.
        this.PendingView = back;
        this.IsPendingReplace = startVerification;
        this.Host.ShowView(subForm, true);
    }

    protected void OpenChildFormDefault(ThemedFormBase subForm, ActionCallback back)
    {
        this.OpenChildForm(subForm, back, false);
    }

    protected internal virtual void OnShown()
    {
    }

    protected System.Windows.Forms.DialogResult ShowFormDialog(Form form)
    {
        return Host.ShowChildDialog(form);
    }

    private delegate System.Windows.Forms.DialogResult ShowErrorDelegate(string title, Exception ex, string text, MessageDialogFlags flags, MessageBoxButtons buttons);
    protected System.Windows.Forms.DialogResult ShowErrorDialog(string title, Exception ex, string text, MessageDialogFlags flags, MessageBoxButtons buttons)
    {
        // Runs on the calling thread and runs again when the invoked call re-enters this method on
        // the UI thread.
        Host.PrepareDialog();
        if (this.InvokeRequired)
        {
            // Re-enters this method through Invoke with the same arguments, so the dialog is
            // created on the UI thread.
            return (System.Windows.Forms.DialogResult)Invoke(new ShowErrorDelegate(ShowErrorDialog),  title,  ex,  text,  flags,  buttons);
        }

        ErrorDialog dialog = ErrorDialog.Create(this,  title,  ex,  text,  flags,  buttons);
        dialog.SetModal(true);
        return ShowFormDialog(dialog);
    }

    private delegate System.Windows.Forms.DialogResult ShowMessageDelegate(string text, string id, string format, MessageBoxButtons buttons, System.Windows.Forms.MessageBoxIcon icon, System.Windows.Forms.MessageBoxDefaultButton defaultButton, MessageDialogFlags flags, object details);
    protected System.Windows.Forms.DialogResult ShowMessageDialog(string text, string id, string format, MessageBoxButtons buttons, System.Windows.Forms.MessageBoxIcon icon, System.Windows.Forms.MessageBoxDefaultButton defaultButton, MessageDialogFlags flags, object details)
    {
        // Shows nothing and returns None once either this control or its host is disposed; a null
        // format becomes {0}.
        if (this.IsDisposed || this.GetHost().IsDisposed)
            return System.Windows.Forms.DialogResult.None;
        if (format == null)
            format = "{0}";

        if (this.InvokeRequired)
        {
            return (System.Windows.Forms.DialogResult)Invoke(new ShowMessageDelegate(ShowMessageDialog),  text,  id,  format,  buttons,  icon,  defaultButton,  flags,  details);
        }

        // The using block disposes the dialog after the modal call returns.
        using (ErrorDialog dialog = new ErrorDialog( text,  id,  format,  buttons,  icon,  defaultButton,  flags,  details))
        {
            dialog.SetModal(true);
            return ShowFormDialog(dialog);
        }
    }

    protected System.Windows.Forms.DialogResult ShowMessageBox(string text, string id, MessageBoxButtons buttons, System.Windows.Forms.MessageBoxIcon icon)
    {
        // Arguments shift by one: text goes in as null, the caller's text becomes id and the
        // caller's id becomes format, e.g. ShowInfo(msg) arrives as (null, msg, null), so format
        // falls back to {0}.
        return this.ShowMessageDialog(null, text, id, buttons, icon, System.Windows.Forms.MessageBoxDefaultButton.Button1, MessageDialogFlags.SupportButtons, null);

    }

    protected System.Windows.Forms.DialogResult ShowInfo(string text)
    {
        return this.ShowMessageBox(text, null, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.None);
    }
    // --- Dynamic enabling / disabling attributes

    protected void SetVisibility(TriBool value, Control[] controls)
    {
        this.GetHost().SetVisibility(value, controls);
    }

    // --- Theme application methods

    protected internal virtual void ApplyTheme()
    {
        // With no host there is no theme, and the control keeps its colors.
        if (this.Host == null)
            return;

        this.BackColor = Host.GetTheme().GetColors().GetColor("EdgeColor_DialogColor", new string[] { "DialogColor" });
        // Top-level children start with childOfLinkLabel false.
        ApplyThemeToControls(this.Controls, this, false);
    }

    /// <summary>
    /// Walks the control tree: text defaults to white, or to black inside a SkinnedPanel and every
    /// descendant of one, since p is passed down; each default is overridden by the theme color
    /// when one is set. Only Panels that are not SkinnedButtons are recursed into.
    /// </summary>
    private void ApplyThemeToControls(Control.ControlCollection controls, Control parent, bool childOfLinkLabel)
    {
        // Set the text color on all controls
        Color fgColor = GetThemeColor(Color.White, "EdgeColor_TextColor");

        bool p = (parent is DeployLX.Licensing.v5.SkinnedPanel) || childOfLinkLabel;

        if (p)
        {
            fgColor = GetThemeColor(Color.Black, "EdgeColor_TextColorPanel");
            childOfLinkLabel = true;
        }

        foreach (Control control in controls)
        {
            // Set the text hue for ThemeLabels
            DeployLX.Licensing.v5.ThemeLabel themeLabel = control as DeployLX.Licensing.v5.ThemeLabel;
            if (themeLabel != null)
            {
                // Font follows the label's ThemeFont, and Normal keeps the current font; color
                // names on the label then override the foreground, with the first name as key and
                // all names as aliases.
                control.ForeColor = fgColor;

                switch (themeLabel.GetThemeFont())
                {
                    case DeployLX.Licensing.v5.ThemeFont.Bold:
                        control.Font = this.Host.GetBoldFont();
                        break;
                    case DeployLX.Licensing.v5.ThemeFont.Medium:
                        control.Font = this.Host.GetMediumFont();
                        break;
                    case DeployLX.Licensing.v5.ThemeFont.Title:
                        control.Font = this.Host.GetTitleFont();
                        break;
                    case DeployLX.Licensing.v5.ThemeFont.Header:
                        control.Font = this.Host.GetHeaderFont();
                        break;
                    case DeployLX.Licensing.v5.ThemeFont.Field:
                        control.Font = this.Host.GetFieldFont();
                        break;
                    case DeployLX.Licensing.v5.ThemeFont.Normal:

                        break;
                }

                if (themeLabel.GetColorNames() != null && themeLabel.GetColorNames().Length > 0)
                {
                    control.ForeColor = GetThemeColor(fgColor, themeLabel.GetColorNames()[0], themeLabel.GetColorNames());
                }
                DeployLX.Licensing.v5.ShadowLabel shadowLabel = themeLabel as DeployLX.Licensing.v5.ShadowLabel;
                if (shadowLabel != null)
                {
                    // SmoothLabels set to exactly true calls Apply(false); any other value applies
                    // the theme shadow color, or black when none is set.
                    if (GetStringOrDefault("SmoothLabels", "false") == "true")
                        shadowLabel.GetShadow().Apply(false);
                    else
                        shadowLabel.GetShadow().Apply(GetThemeColor(Color.Black, "EdgeColor_LabelTextShadow"));
                }
            }

            // ThemeLabels already got fgColor above; radio buttons and check boxes get it here.
            if (control is System.Windows.Forms.RadioButton)
                control.ForeColor = fgColor;
            else if (control is System.Windows.Forms.CheckBox)
                control.ForeColor = fgColor;
            if (control is DeployLX.Licensing.v5.SkinnedButton)
                ((DeployLX.Licensing.v5.SkinnedButton)control).SetSkin(Host.GetTheme().GetButtonSkin());
            else if (control is System.Windows.Forms.Panel)
            {
                DeployLX.Licensing.v5.SkinnedPanel panel = control as DeployLX.Licensing.v5.SkinnedPanel;
                // Only SkinnedPanels get the PanelBackColor resource, but every Panel's children
                // are themed.
                if (panel != null && this.Host != null)
                    panel.SetBackground(this.Host.GetTheme().GetResources()["PanelBackColor"]);
                ApplyThemeToControls(control.Controls, control, p);
            }
        }
    }

    protected Color GetThemeColor(Color defaultColor, string name, params string[] aliases)
    {
        if (this.Host == null)
            return defaultColor;
        // Color.Empty from the theme counts as not set, so the default is returned, just as when
        // there is no host.
        Color toReturn = this.Host.GetTheme().GetColors().GetColor(name, aliases);
        if (toReturn == Color.Empty)
            return defaultColor;

        return toReturn;
    }

    protected string GetStringOrDefault(string key, string defaultValue)
    {
        if (this.Host == null)
            return defaultValue;
        // The key set is checked first, so the indexer is read only for keys that exist.
        if (this.Host.GetTheme().GetSettings().GetKeys().Contains(key))
            return this.Host.GetTheme().GetSettings()[key];
        else
            return defaultValue;
    }

    protected internal virtual void OnShortcutKey(object sender, KeyEventArgs e)
    {
        // KeyData is compared for equality, so extra modifiers do not match: Ctrl+Alt+Shift+F10
        // does nothing.
        if (e.KeyData == (Keys.F10 | Keys.Control | Keys.Alt))
        {
            this.ImportLicenseFile();
        }
        else if (e.KeyData == (Keys.F11 | Keys.Control | Keys.Alt))
        {
            this.RefreshLicense();
        }
    }

    protected virtual void RefreshLicense()
    {
        // Returns quietly without a limit or when the license cannot refresh; otherwise it flags
        // the refresh in the context options, calls MarkReadOnly(false), reapplies the current
        // license file and asks the host to retry.
        if (this.GetLicenseLimit() == null || !GetLicenseLimit().GetLicense().CanRefresh())
            return;
        SecureLicenseContext context = GetHost().GetContext();
        context.GetOptions().SetRefreshRequested(true);
        context.MarkReadOnly(false);
        context.ApplyLicenseFile(GetLicenseLimit().GetLicense().GetLicenseFile(), null);
        this.RunAction(ActionResult.Retry);
    }

    protected virtual void ImportLicenseFile()
    {
        System.Windows.Forms.OpenFileDialog ofd = new System.Windows.Forms.OpenFileDialog();
        using (ofd)
        {
            ofd.Title = ReportHelper.FormatMessage("FetchLicense");
            ofd.Filter = string.Format("{0}|*.elf", ReportHelper.FormatMessage("Files_ElfFilter"));
            if (ofd.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
            {
                try
                {
                    // The chosen file is loaded before its copy is saved to the license folder
                    // under the same file name; any exception from loading, saving or applying
                    // goes to the error dialog.
                    LicenseFile licenseFile = new LicenseFile(ofd.FileName);
                    string newPath = Path.Combine(AppDataPaths.GetLicenseFolder(), Path.GetFileName(ofd.FileName));
                    // Uses ReplaceLicenseFile as the message key; No and Cancel both stop the
                    // import.
                    if (File.Exists(newPath) && ShowMessageBox("ReplaceLicenseFile", null, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Exclamation) != System.Windows.Forms.DialogResult.Yes)
                        return;
                    licenseFile.SaveTo(newPath, false, SaveFormat.Default, false, true);
                    Host.GetContext().ApplyLicenseFile(licenseFile, null);
                    this.RunAction(ActionResult.Retry);
                }
                catch (Exception ex1)
                {
                    this.ShowErrorDialog(null, ex1, null, MessageDialogFlags.SupportButtons, System.Windows.Forms.MessageBoxButtons.OK);
                }
            }
        }
    }

    protected virtual void ShowHelp()
    {
        this.NavigateTo("Help", null);
    }


    #endregion Protected Methods

    #region Private Methods

    protected void AddHelpLink()
    {
        // The link is added only when the license has a help URL; it sits 4 pixels right of the
        // host's buttons and clicks go to ShowHelp, which subclasses can override.
        if (GetLicenseLimit().GetLicense().GetHelpUrl() == null)
            return;

        System.Windows.Forms.Label helpLabel = this.CreateImageLabel("Help", "Help", ImageResources2.GetInfo());
        helpLabel.Left = Host.GetButtonsRight() + 4;
        helpLabel.BringToFront();
        helpLabel.Click += new EventHandler(OnHelpClick);
    }

    private void OnHelpClick(object sender, EventArgs e)
    {
        this.ShowHelp();
    }

    private void InitializeComponent()
    {
        this.SuspendLayout();
        this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
        this.AutoScaleMode = AutoScaleMode.Dpi;
        this.AutoSize = true;
        this.Name = "BaseDialogControl";
        this.ResumeLayout(false);
    }

    protected virtual void ShowReport()
    {
        // Only for limits that implement ILimitHost: builds a report from its inner limit and the
        // host context and writes the report's text with ByteEncoder.Write.
        if (this.GetLicenseLimit() is ILimitHost)
        {
            ByteEncoder.Write(CryptoHelper.CreateReport(((ILimitHost)(GetLicenseLimit())).GetLimit(), Host.GetContext()).ToString(), true);
        }
    }
    #endregion
}
