internal sealed partial class LicenseForm : System.Windows.Forms.Form
{
    [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
    public LicenseForm(SecureLicenseContext a)
    {
        // Keeps the context for GetOwner, the F8 report and every config lookup. The title step
        // below tolerates a null context, but BuildInfoPanel, called at the end of this
        // constructor, reads the client config from it, so a usable context is needed to construct
        // the form.
        context = a;
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
        // The font is assigned before InitializeComponent so designer-created children pick it up.
        // CreateFirstAvailableFont returns null when neither family resolves under its own name,
        // and the ?? then keeps the form's existing font.
        this.Font = (LicenseForm.CreateFirstAvailableFont(9F, System.Drawing.FontStyle.Regular, new string[] {
                    "Arial",
                    "Helvetica"}) 
                    ?? this.Font);
        this.InitializeComponent();
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
        this.BackColor = DeployLX.Licensing.v5.SuperFormTheme.DefaultColor;
        this.Icon = ImageResources2.GetIcon();
        // The transition panel is sized to mainPanel but added to the form's own Controls, so it
        // can sit over the whole content area. It is anchored on all four sides so it stretches
        // with the form, and it stays hidden until a transition starts.
        transition = new TransitionPanel();
        transition.SetBounds(0, 0, mainPanel.Width, mainPanel.Height);
        transition.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
        
        transition.Visible = false;
        // When an animation finishes, OnTransitionCompleted finishes the focus work that the
        // animated path of ShowContent leaves undone.
        transition.AddCompleted(new System.EventHandler(this.OnTransitionCompleted));
        this.Controls.Add(transition);
        // An EmptyContent placeholder fills contentPanel from the start, so currentContent is set
        // before any real content is shown. ShowContent never pushes an EmptyContent onto
        // contentStack.
        blankContent = new EmptyContent();
        blankContent.Host = this;
        currentContent = blankContent;
        contentPanel.Controls.Add(blankContent);
        
        if (a != null && a.GetClientConfig() != null) {
            this.Text = a.GetClientConfig().GetTitle();
        }
        else {
            this.Text = null;
        }
        
        // Subscribes to the initial theme's change notifications. ApplyTheme moves this
        // subscription whenever the theme object is replaced.
        theme.AddChanged(new CollectionChangeHandler(this.OnThemeChanged));
        dismissButton.Image = ImageResources2.GetCross();
        // infoPanelBuilt guards BuildInfoPanel, so it builds the vendor, website and contact items
        // only once.
        this.BuildInfoPanel();
    }
    
    /// <summary>
    /// Debounces theme changes. The timer is created disarmed, with due time and period both -1.
    /// Each change re-arms it as a 100 ms one-shot, so a burst of changes produces a single
    /// restyle. For example, changes at 0, 40 and 90 ms lead to one ApplyThemeStyles call at about
    /// 190 ms.
    /// </summary>
    private void OnThemeChanged(object a, CollectionChangeArgs b)
    {
        if ((this.themeTimer == null)) {
            this.themeTimer = new System.Threading.Timer(new System.Threading.TimerCallback(this.OnThemeTimer), null, -1, -1);
        }
        this.themeTimer.Change(100, -1);
    }
    
    /// <summary>
    /// This runs on a thread-pool thread, because System.Threading.Timer is used. ApplyThemeStyles
    /// then marshals itself to the UI thread with Invoke.
    /// </summary>
    private void OnThemeTimer(object a)
    {
        this.ApplyThemeStyles();
    }
    
    /// <summary>
    /// <para>Releases the unmanaged resources used by the form and its components and optionally releases the managed resources.</para>
    /// </summary>
    /// <param name="a">
    /// <para>Controls whether the component is to be explicitly disposed. Pass <see
    /// langword="true" /> to release both managed and unmanaged resources. Use
    /// <see langword="false" /> to release unmanaged resources only.</para>
    /// </param>
    protected override void Dispose(bool a)
    {
        // A call from a non-UI thread is posted to the UI thread with BeginInvoke and returns at
        // once. A form that is already disposed is left alone.
        if (this.InvokeRequired)
        {
            if (this.IsDisposed) {
                return;
            }
            this.BeginInvoke(new LicenseForm.DisposeCallback(this.Dispose), a);
            return;
        }
        if (this.IsDisposed) {
            return;
        }
        // When called with false, the base class is disposed first, before the owned resources
        // below are released.
        if ((!a))
        {
            base.Dispose(a);
        }
        
        // Every content that ShowContent has displayed is recorded in initializedContents. Once
        // shown, a content object is disposed together with this form.
        foreach (System.IDisposable b in this.initializedContents){
            b.Dispose();
        }
        
        // These fonts are created lazily by the Get*Font methods, so only the ones actually
        // requested are non-null here.
        if ((this.largeFont != null))
        {
            this.largeFont.Dispose();
        }
        
        if ((this.boldFont != null))
        {
            this.boldFont.Dispose();
        }
        
        if ((this.headerFont != null))
        {
            this.headerFont.Dispose();
        }
        
        if ((this.extraLargeFont != null))
        {
            this.extraLargeFont.Dispose();
        }
        
        if ((this.displayFont != null))
        {
            this.displayFont.Dispose();
        }
        
        if ((this.boldBaseFont != null))
        {
            this.boldBaseFont.Dispose();
        }
        
        foreach (System.Drawing.Image d in this.ownedImages){
            d.Dispose();
        }
        
        // Calls the base implementation directly, because this class overrides DestroyHandle to
        // only clear the activation flag.
        base.DestroyHandle();
        base.Dispose(a);
    }
    
    /// <summary>
    /// Returns the context given to the constructor. ShowContent passes it to each content once,
    /// through OnSessionChanged.
    /// </summary>
    public SecureLicenseContext GetOwner()
    {
        return this.context;
    }
    
    public DeployLX.Licensing.v5.SuperFormTheme GetTheme()
    {
        return this.theme;
    }
    
    /// <summary>
    /// Passing null builds a new default-colour theme. Since themes are compared by reference, a
    /// null argument always counts as a change. The change handler is moved from the old theme to
    /// the new one before restyling. Removing it with a new delegate instance still works, because
    /// delegates compare by target and method. Passing the current theme object does nothing.
    /// </summary>
    public void ApplyTheme(DeployLX.Licensing.v5.SuperFormTheme a)
    {
        if ((a == null)) {
            a = new DeployLX.Licensing.v5.SuperFormTheme(DeployLX.Licensing.v5.SuperFormTheme.DefaultColor);
        }
        if ((this.theme != a))
        {
            this.theme.RemoveChanged(new CollectionChangeHandler(this.OnThemeChanged));
            this.theme = a;
            this.theme.AddChanged(new CollectionChangeHandler(this.OnThemeChanged));
            this.ApplyThemeStyles();
        }
    }
    
    /// <summary>
    /// These fonts are derived from the form font on first use and then cached, so later changes to
    /// Font do not reach them. With a 9 pt base font: large is 12 pt, extra large is 13 pt, bold is
    /// 11 pt bold, and header is 15 pt bold.
    /// </summary>
    public System.Drawing.Font GetLargeFont()
    {
        if ((this.largeFont == null))
        {
            this.largeFont = new System.Drawing.Font(this.Font.FontFamily, (this.Font.Size + 3F), this.Font.Style);
        }
        return this.largeFont;
    }
    
    public System.Drawing.Font GetExtraLargeFont()
    {
        if ((this.extraLargeFont == null))
        {
            this.extraLargeFont = new System.Drawing.Font(this.Font.FontFamily, (this.Font.Size + 4F), this.Font.Style);
        }
        return this.extraLargeFont;
    }
    
    /// <summary>
    /// The display font is a fixed 16 pt regardless of the form font. If none of the three families
    /// resolves, a generic monospace font of the same size is used.
    /// </summary>
    public System.Drawing.Font GetDisplayFont()
    {
        if ((this.displayFont == null))
        {
            this.displayFont = (LicenseForm.CreateFirstAvailableFont(16F, System.Drawing.FontStyle.Regular, new string[] {
                        "Tahoma",
                        "Arial",
                        "Verdana"}) 
                        ?? new System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 16F));
        }
        return this.displayFont;
    }
    
    /// <summary>
    /// GDI+ substitutes another family when a requested name is not installed. Comparing the
    /// created font's Name with the requested name, ignoring case, detects that substitution. Each
    /// rejected candidate is disposed. The result is null when no candidate matches or the list is
    /// empty. The caller owns any font returned.
    /// </summary>
    internal static System.Drawing.Font CreateFirstAvailableFont(float a, System.Drawing.FontStyle b, string[] c)
    {
        foreach (string d in c){
            System.Drawing.Font e = new System.Drawing.Font(d, a, b);
            if ((string.Compare(e.Name, d, System.StringComparison.OrdinalIgnoreCase) == 0)) {
                return e;
            }
            e.Dispose();
        }
        
        return null;
    }
    
    public System.Drawing.Font GetHeaderFont()
    {
        if ((this.headerFont == null))
        {
            // The form's own family is listed last as a final candidate. If even that does not
            // match, headerFont stays null and the lookup is tried again on the next call.
            this.headerFont = LicenseForm.CreateFirstAvailableFont((this.Font.Size + 6F), System.Drawing.FontStyle.Bold, new string[] {
                        "Arial",
                        "Helvetica",
                        "Verdana",
                        this.Font.Name});
        }
        return this.headerFont;
    }
    
    public System.Drawing.Font GetBoldFont()
    {
        if ((this.boldFont == null))
        {
            this.boldFont = new System.Drawing.Font(this.Font.FontFamily, (this.Font.Size + 2F), (this.Font.Style | System.Drawing.FontStyle.Bold));
        }
        return this.boldFont;
    }
    
    public System.Drawing.Font GetBoldBaseFont()
    {
        if ((this.boldBaseFont == null))
        {
            // The Font(Font, FontStyle) constructor keeps the prototype's family and size and
            // changes only the style.
            this.boldBaseFont = new System.Drawing.Font(this.Font, (this.Font.Style | System.Drawing.FontStyle.Bold));
        }
        return this.boldBaseFont;
    }
    
    /// <summary>
    /// Builds one DropShadow on first call, with opacity 19, offset 2 and blur 2, and returns that
    /// same instance every time. A change made by one caller is therefore seen by all of them.
    /// </summary>
    public DeployLX.Licensing.v5.DropShadow GetTextShadow()
    {
        DeployLX.Licensing.v5.DropShadow a = this.textShadow;
        if ((a == null))
        {
            LicenseForm b = this;
            DeployLX.Licensing.v5.DropShadow c = new DeployLX.Licensing.v5.DropShadow();
            c.SetOpacity(19);
            c.SetOffset(2);
            c.SetBlur(2);
            a = c;
            b.textShadow = c;
        }
        return a;
    }
    
    protected override System.Windows.Forms.CreateParams CreateParams
    {
        [System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)]
        get
        {
            // On Windows XP and Windows Server 2003 only, the value 131072 is ORed into the window
            // class style. Other versions get the base parameters unchanged.
            System.Windows.Forms.CreateParams a = base.CreateParams;
            if (((OSInfo.GetCurrent().GetVersion() == WindowsVersion.WindowsXP) 
                        || (OSInfo.GetCurrent().GetVersion() == WindowsVersion.Windows2003))) {
                a.ClassStyle = (a.ClassStyle | 131072);
            }
            return a;
        }
    }
    
    internal ActionResult GetLastResult()
    {
        return this.lastResult;
    }
    
    public ThemedFormBase GetCurrentContent()
    {
        return this.currentContent;
    }
    
    /// <summary>
    /// Only clears the activation flag, so the next OnActivated calls Activate once more. The
    /// window handle is not destroyed here; Dispose calls base.DestroyHandle for that.
    /// </summary>
    protected override void DestroyHandle()
    {
        this.activated = false;
    }
    
    protected override void OnLoad(System.EventArgs a)
    {
        base.OnLoad(a);
    }
    
    protected override void OnLayout(System.Windows.Forms.LayoutEventArgs a)
    {
        base.OnLayout(a);
    }
    
    /// <summary>
    /// The extra Activate runs only on the first activation after the flag is cleared. OnShown,
    /// however, is called on the current content on every activation, including each time the form
    /// regains focus.
    /// </summary>
    protected override void OnActivated(System.EventArgs a)
    {
        base.OnActivated(a);
        if ((this.activated == false))
        {
            this.activated = true;
            this.Activate();
        }
        
        if ((this.currentContent != null))
        {
            this.currentContent.OnShown();
        }
    }

    /// <summary>
    /// Holds the themes saved when content is shown with push. A later ShowContent without push
    /// pops one and re-applies it.
    /// </summary>
    private readonly System.Collections.Stack themeStack = new global::System.Collections.Stack();
    
    private readonly EmptyContent blankContent;
    
    private readonly TransitionPanel transition;
    
    private ThemedFormBase currentContent;
    
    /// <summary>
    /// Created lazily by OnThemeChanged and re-armed for each theme change.
    /// </summary>
    private System.Threading.Timer themeTimer;
    
    private readonly SecureLicenseContext context;
    
    private DeployLX.Licensing.v5.SuperFormTheme theme = new DeployLX.Licensing.v5.SuperFormTheme(DeployLX.Licensing.v5.SuperFormTheme.DefaultColor);
    
    private System.Drawing.Font largeFont;
    
    private System.Drawing.Font extraLargeFont;
    
    private System.Drawing.Font displayFont;
    
    private System.Drawing.Font headerFont;
    
    private System.Drawing.Font boldFont;
    
    private System.Drawing.Font boldBaseFont;
    
    private DeployLX.Licensing.v5.DropShadow textShadow;
    
    /// <summary>
    /// The last result passed to HandleResult, with the DontReshowPanel flag removed. WaitForResult
    /// returns it when no content is stacked.
    /// </summary>
    private ActionResult lastResult;
    
    /// <summary>
    /// Ensures OnActivated forces an Activate call only once, until DestroyHandle clears it.
    /// </summary>
    private bool activated;
    
    /// <summary>
    /// Content requested while the form is hidden with animations on. SetVisibleCore(true) replays
    /// it with pendingPush, and a later request replaces an earlier one.
    /// </summary>
    private ThemedFormBase pendingContent;
    
    private bool pendingPush;
    
    /// <summary>
    /// Contents that have already received OnSessionChanged. Dispose disposes them, and the
    /// Contains check keeps the session callback to one per content.
    /// </summary>
    private readonly System.Collections.ArrayList initializedContents = new System.Collections.ArrayList();
    
    /// <summary>
    /// Contents set aside when a newer one was shown with push. HandleResult pops them to go back
    /// one step at a time.
    /// </summary>
    private readonly System.Collections.Stack contentStack = new System.Collections.Stack();
    
    /// <summary>
    /// Set when ShowContent runs with null content. The next ShowContent then ignores its push flag
    /// once, so nothing is stacked after a cleared display.
    /// </summary>
    private bool skipPush;
    
    /// <summary>
    /// Set when result handling ends the dialog. It stops WaitForResult loops and makes OnClosing
    /// and OnClosed skip their close handling.
    /// </summary>
    private bool finished;
    
    /// <summary>
    /// Each nested WaitForResult pushes one entry. OnWaitCompleted pops one and stores its result
    /// in waitResult.
    /// </summary>
    private readonly System.Collections.Stack waitStack = new System.Collections.Stack();
    
    private ActionResult waitResult;
    
    /// <summary>
    /// Distance from the button bar's right edge to where the next item's right edge goes.
    /// RebuildButtonBar resets it to 8, and AddButtonBarItem grows it.
    /// </summary>
    private int buttonBarOffset = 8;
    
    /// <summary>
    /// ShowContent clears this flag and SetCaption sets it. The caption panel is shown only for
    /// content that sets a caption during its own display.
    /// </summary>
    private bool captionShown;
    
    private bool infoPanelBuilt;
    
    /// <summary>
    /// A repeating 100 ms Windows Forms timer that collapses the info panel. It exists only if
    /// BuildInfoPanel added at least one item.
    /// </summary>
    private System.Windows.Forms.Timer collapseTimer;
    
    /// <summary>
    /// While true, leaving the info panel with the mouse does not start the collapse timer, so the
    /// panel stays expanded.
    /// </summary>
    private bool hoverSuspended;
    
    private readonly System.Collections.Generic.List<System.Drawing.Image> ownedImages = new System.Collections.Generic.List<System.Drawing.Image>();

    /// <summary>
    /// Returns its first argument. Each call in ApplyThemeStyles therefore assigns the theme's
    /// image as given, null included.
    /// </summary>
    internal System.Drawing.Image SelectImage(System.Drawing.Image a, System.Drawing.Image b)
    {
        return a;
    }
    
    /// <summary>
    /// KeyPreview is on, so the form sees keys before the focused control. The current content gets
    /// the first chance, and if it sets Handled the form's own shortcuts are skipped. Errors from
    /// either shortcut are shown through ErrorDialog rather than propagated.
    /// </summary>
    private void OnFormKeyDown(object a, System.Windows.Forms.KeyEventArgs b)
    {
        if ((this.currentContent != null))
        {
            this.currentContent.OnShortcutKey(a, b);
        }
        
        if ((!(b.Handled)))
        {
            switch (b.KeyData)
            {
                // KeyData must match exactly, so modified keys such as Shift+F8 do not trigger
                // this. The report built from the context's validation records is placed on the
                // clipboard as text.
                case System.Windows.Forms.Keys.F8:
                    b.Handled = true;
                    try
                    {
                        ByteEncoder.SetClipboardData(System.Windows.Forms.DataFormats.Text, CryptoHelper.BuildReport(string.Empty, context.GetValidationRecords(), context));
                    }
                    catch (System.Exception c)
                    {
                        ErrorDialog.ShowError(c);
                    }
                    
                    return;
                case System.Windows.Forms.Keys.Control | System.Windows.Forms.Keys.F7:
                    b.Handled = true;
                    try
                    {
                        // The using block disposes the dialog after ShowChildDialog returns.
                        using (ProxyAuthForm d = new ProxyAuthForm(null, StringTable.GetString(-510186470)))
                        {
                            this.ShowChildDialog(d);
                        }
                    }
                    catch (System.Exception e)
                    {
                        ErrorDialog.ShowError(e);
                    }
                    
                    return;
            }
        }
    }
    
    private void OnFormKeyUp(object a, System.Windows.Forms.KeyEventArgs b)
    {
    }
    
    /// <summary>
    /// Closing is cancelled while the current content reports that it cannot interact. Otherwise,
    /// if no result has finished the dialog, the stack is cleared so HandleResult takes its final
    /// branch. For example, Closed|DontReshowPanel leaves lastResult = Closed, marks the dialog
    /// finished and sets DialogResult to OK.
    /// </summary>
    protected override void OnClosing(System.ComponentModel.CancelEventArgs a)
    {
        base.OnClosing(a);
        if (((this.currentContent != null) 
                    && (this.currentContent.CanInteract() == false)))
        {
            a.Cancel = true;
            return;
        }
        
        if ((this.finished == false))
        {
            this.contentStack.Clear();
            this.HandleResult(ActionResult.Closed | ActionResult.DontReshowPanel);
        }
    }
    
    /// <summary>
    /// Sets the form visibility.
    /// </summary>
    [System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags=System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)]
    protected override void SetVisibleCore(bool a)
    {
        // The client config is read without a null check on context, so hiding or showing the form
        // requires a context.
        if (context.GetClientConfig().UseAnimations())
        {
            if ((a == false))
            {
                // With animations on, hiding goes through a non-public Control method found by
                // reflection and invoked with (2, false), and the base call is skipped. If that
                // fails, the error is shown and the code falls through to the normal
                // base.SetVisibleCore(false).
                try
                {
                    typeof(System.Windows.Forms.Control).GetMethod(StringTable.GetString(-510186111), System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, new object[] {
                                2,
                                false});
                    return;
                }
                catch (System.Exception b)
                {
                    ErrorDialog.ShowError(b);
                }
                
            }
            else
            {
                this.Activate();
                // ShowContent defers while Visible is false, so the form is made visible first and
                // then the pending content is shown with its saved push flag.
                if ((this.pendingContent != null))
                {
                    base.SetVisibleCore(a);
                    this.ShowContent(this.pendingContent, this.pendingPush);
                    this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
                    return;
                }
            }
        }
        
        base.SetVisibleCore(a);
    }
    
    /// <summary>
    /// A close that HandleResult did not cause is recorded as Closed with an empty stack.
    /// ShowContent(null) then clears the display, or only resets the pending content if the
    /// now-hidden form would defer.
    /// </summary>
    protected override void OnClosed(System.EventArgs a)
    {
        base.OnClosed(a);
        if ((this.finished == false))
        {
            this.contentStack.Clear();
            this.lastResult = ActionResult.Closed;
        }
        
        this.ShowContent(null, false);
    }
    
    /// <summary>
    /// logoBox.Tag holds the Uri that ApplyThemeStyles resolves from a theme setting. A null Tag,
    /// or any other value, makes the click do nothing.
    /// </summary>
    private void OnLogoClick(object a, System.EventArgs b)
    {
        System.Uri c = (this.logoBox.Tag as System.Uri);
        if ((c != null))
        {
            ByteEncoder.OpenUrl(c.ToString(), true);
        }
    }
    
    /// <summary>
    /// Shows content without push. The current content is not kept for a later return.
    /// </summary>
    public void ShowContent(ThemedFormBase a)
    {
        this.ShowContent(a, false);
    }
    
    /// <summary>
    /// This is the central switch between contents. The optional push flag stacks the current
    /// content and saves the theme. With animations, the old view is frozen by a snapshot, the new
    /// content is swapped in underneath, and a transition runs from old to new. Calls made while
    /// the form is hidden and animated are only remembered, and are replayed by SetVisibleCore.
    /// </summary>
    internal void ShowContent(ThemedFormBase a, bool b)
    {
        if (((this.Visible == false) 
                    && ((this.context == null) 
                    || (this.context.GetClientConfig().UseAnimations() == true))))
        {
            this.pendingContent = a;
            this.pendingPush = b;
            return;
        }
        
        this.pendingContent = null;
        global::System.Drawing.Bitmap c = null;
        System.Drawing.Bitmap d = null;
        // The raised priority is held through the whole switch and released in the finally block.
        // When the call is marshalled, it is released on the calling thread after the UI thread
        // finishes.
        System.IDisposable e = CryptoHelper.RaiseThreadPriority(System.Threading.ThreadPriority.Highest);
        try
        {
            System.Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Highest;
            if (this.InvokeRequired)
            {
                // Invoke is synchronous, so the caller waits until the content switch on the UI
                // thread is complete.
                this.Invoke(new LicenseForm.ShowContentCallback(this.ShowContent), a, b);
                return;
            }
            
            if ((this.skipPush == true))
            {
                b = false;
                this.skipPush = false;
            }
            
            // Animation needs both the client config setting and the helper's global switch, the
            // same test used by ToggleControls and ShowChildDialog.
            bool f = ((this.context.GetClientConfig().UseAnimations() == true) 
                        && (CryptoHelper.IsAnimationDisabled() == false));
            if (f)
            {
                c = this.CaptureSnapshot();
            }
            
            // Focus is moved out of the button bar and the content panel before their children are
            // replaced, so it does not remain on a control that is about to be removed.
            if ((this.buttonBar.ContainsFocus == true))
            {
                this.SelectNextControl(this.buttonBar, true, true, true, true);
            }
            
            // Only the first control in contentPanel is pushed, and never the EmptyContent
            // placeholder, so the stack holds real contents only.
            if ((b 
                        && ((this.contentPanel.Controls.Count > 0) 
                        && ((this.contentPanel.Controls[0] is EmptyContent) == false))))
            {
                this.contentStack.Push(this.contentPanel.Controls[0]);
            }
            
            if ((this.contentPanel.ContainsFocus == true))
            {
                this.SelectNextControl(this.contentPanel, true, true, true, true);
            }
            
            this.captionShown = false;
            // Starting the transition with only the old snapshot and 0 covers the panel with the
            // old image, so the rebuild below is not seen until the second Start.
            if (((f == true) 
                        && (c != null)))
            {
                this.transition.Start(c, null, 0);
            }
            
            // On push, the current theme is saved and marked in use. Stack.ToArray lists entries
            // from top to bottom, so the last element is the oldest theme. For example, pushing T1
            // and then T2 gives [T2, T1], and T1 is applied. Without push, one saved theme is
            // popped and re-applied if it differs.
            if (b)
            {
                this.themeStack.Push(this.theme);
                this.theme.MarkInUse();
                if ((this.themeStack.Count > 1))
                {
                    object[] g = this.themeStack.ToArray();
                    DeployLX.Licensing.v5.SuperFormTheme h = (g[(g.Length - 1)] as DeployLX.Licensing.v5.SuperFormTheme);
                    this.ApplyTheme(h);
                }
            }
            else
            {
                if ((this.themeStack.Count > 0))
                {
                    DeployLX.Licensing.v5.SuperFormTheme i = (this.themeStack.Pop() as DeployLX.Licensing.v5.SuperFormTheme);
                    if ((i != this.theme))
                    {
                        this.ApplyTheme(i);
                    }
                }
            }
            
            this.AcceptButton = null;
            this.CancelButton = null;
            if ((a != null))
            {
                // The button bar is rebuilt with only the logo and dismiss button before OnReset,
                // so the content can add its own buttons through AddButtonBarItem during reset.
                this.currentContent = a;
                this.RebuildButtonBar();
                a.Host = this;
                if ((this.initializedContents.Contains(a) == false))
                {
                    this.initializedContents.Add(a);
                    a.OnSessionChanged(this.GetOwner());
                }
                
                a.Dock = System.Windows.Forms.DockStyle.Fill;
                a.OnReset();
                // Resetting DialogResult on every bar button stops a button click from closing the
                // modal form by itself. Closing goes through HandleResult instead.
                foreach (System.Windows.Forms.Control j in this.buttonBar.Controls)
                {
                    if ((j is System.Windows.Forms.Button))
                    {
                        ((System.Windows.Forms.Button)(j)).DialogResult = System.Windows.Forms.DialogResult.None;
                    }
                }
                
                this.ApplyThemeStyles();
                ReportHelper.ReportControl(a, true, new object[0]);
                // Locked content keeps the info panel expanded. Any other content collapses it to
                // its header.
                this.SetHoverSuspended(a.IsLocked());
                if ((a.IsLocked() == false))
                {
                    this.CollapseInfoPanel();
                }
            }
            
            // The caption panel stays hidden when both labels are empty. Otherwise it shows only
            // if SetCaption was called during this switch.
            if (((this.captionLabel.Text.Length == 0) 
                        && (this.subCaptionLabel.Text.Length == 0)))
            {
                this.captionPanel.Visible = false;
            }
            else
            {
                this.captionPanel.Visible = this.captionShown;
            }
            
            if ((a != null))
            {
                // In the animated path, FocusAcceptButton(true) and AllowClose are left to
                // OnTransitionCompleted. The new snapshot is taken after the content is added, and
                // the transition runs from c to d with 65. Without animation, both steps happen
                // immediately.
                if (((f == true) 
                            && (c != null)))
                {
                    this.contentPanel.Controls.Clear();
                    this.contentPanel.Controls.Add(a);
                    a.FocusAcceptButton(false);
                    d = this.CaptureSnapshot();
                    this.transition.Start(c, d, 65);
                }
                else
                {
                    this.contentPanel.Controls.Clear();
                    this.contentPanel.Controls.Add(a);
                    a.FocusAcceptButton(false);
                    a.FocusAcceptButton(true);
                    a.AllowClose = false;
                }
                
                this.finished = false;
                return;
            }
            
            // For null content the panel's controls are left in place, currentContent becomes
            // null, and the next show will not push.
            this.skipPush = true;
            this.currentContent = null;
        }
        finally
        {
            if ((e != null))
            {
                e.Dispose();
            }
        }
    }
    
    /// <summary>
    /// Also runs after transitions started by ToggleControls and ShowChildDialog, so the current
    /// content's accept button may be focused again at those points.
    /// </summary>
    private void OnTransitionCompleted(object a, System.EventArgs b)
    {
        if ((this.currentContent != null))
        {
            this.currentContent.FocusAcceptButton(true);
            this.currentContent.AllowClose = false;
        }
    }
    
    /// <summary>
    /// Captures mainPanel. If the info panel is visible, it is captured separately and drawn over
    /// that image at its own location. The result is null when the main capture fails, and the
    /// caller owns the bitmap.
    /// </summary>
    private System.Drawing.Bitmap CaptureSnapshot()
    {
        using (System.IDisposable a = CryptoHelper.RaiseThreadPriority(System.Threading.ThreadPriority.Highest))
        {
            System.Drawing.Bitmap b = CryptoHelper.CaptureControl(this.mainPanel);
            if ((b == null))
            {
                return null;
            }
            
            if ((this.infoPanel.Visible == true))
            {
                using (System.Drawing.Bitmap c = CryptoHelper.CaptureControl(this.infoPanel))
                {
                    using (System.Drawing.Graphics d = System.Drawing.Graphics.FromImage(b))
                    {
                        d.DrawImage(c, this.infoPanel.Location);
                    }
                }
            }
            
            return b;
        }
    }
    
    /// <summary>
    /// Blocks while pumping messages until the content on top of the stack reports through
    /// PendingView. Each call remembers the waitStack depth after its own push, so nesting works.
    /// For example, an outer wait at depth 1 and an inner wait at depth 2: the inner completion
    /// drops the depth to 1 and ends only the inner loop. An empty stack returns lastResult at
    /// once.
    /// </summary>
    internal ActionResult WaitForResult()
    {
        if ((this.contentStack.Count > 0))
        {
            ThemedFormBase a = (this.contentStack.Peek() as ThemedFormBase);
            a.PendingView = new ActionCallback(this.OnWaitCompleted);
            this.waitStack.Push(a);
            int b = this.waitStack.Count;
            // The loop also ends when the form is disposed or finished, and then returns whatever
            // waitResult holds at that point.
            while (((this.waitStack.Count == b) 
                        && ((this.IsDisposed == false) 
                        && (this.finished == false))))
            {
                System.Windows.Forms.Application.DoEvents();
                System.Threading.Thread.Sleep(10);
            }
            
            return this.waitResult;
        }
        
        return this.lastResult;
    }
    
    /// <summary>
    /// Pops one wait level and stores its result for the loop that sees the depth change.
    /// </summary>
    private void OnWaitCompleted(ActionResult a)
    {
        this.waitStack.Pop();
        this.waitResult = a;
    }
    
    /// <summary>
    /// Handles a result from the current content. It pops the previous content, gives any waiting
    /// caller its result, and either reshows that content or, with an empty stack, ends the dialog
    /// with DialogResult OK. Example: A is shown, then B with push, so the stack is [A]. Success
    /// from B reshows A. Success from A then finds the stack empty and closes the form.
    /// </summary>
    internal void HandleResult(ActionResult a)
    {
        if (this.InvokeRequired)
        {
            // When the form is already disposed, the dialog is only marked finished. No UI work is
            // done.
            if (this.IsDisposed)
            {
                this.finished = true;
                this.DialogResult = System.Windows.Forms.DialogResult.OK;
                return;
            }
            this.Invoke(new LicenseForm.ResultCallback(this.HandleResult), a);
            return;
        }
        
        // DontReshowPanel is split off first, so lastResult and callbacks see the result without
        // it.
        bool b = ((a & ActionResult.DontReshowPanel) 
                    != 0);
        a = (a & ~ActionResult.DontReshowPanel);
        this.lastResult = a;
        if ((this.contentStack.Count > 0))
        {
            ThemedFormBase c = (this.contentStack.Pop() as ThemedFormBase);
            // Each PendingView set by WaitForResult is cleared before it is invoked, so it runs
            // once. If the callback put a different content on top, that top entry is replaced by
            // c and nothing is reshown.
            if ((c.PendingView != null))
            {
                ActionCallback e = c.PendingView;
                c.PendingView = null;
                object f = null;
                if ((this.contentStack.Count > 0))
                {
                    f = this.contentStack.Peek();
                }
                
                e.Invoke(a);
                if (((f != null) 
                            || (this.contentStack.Count > 0)))
                {
                    if (((this.contentStack.Count > 0) 
                                && (this.contentStack.Peek() != f)))
                    {
                        this.contentStack.Pop();
                        this.contentStack.Push(c);
                        return;
                    }
                    
                }
                
            }
            
            // Retry ends the dialog immediately, even though older contents may remain on the
            // stack.
            if ((a == ActionResult.Retry))
            {
                this.ShowContent(null, false);
                this.finished = true;
                this.DialogResult = System.Windows.Forms.DialogResult.OK;
                return;
            }
            
            // Content marked as pending replace is not reshown after a Success result.
            if ((c.IsPendingReplace == true))
            {
                b = (b 
                            | (a == ActionResult.Success));
            }
            
            if ((b == false))
            {
                // The content is reshown without push, so it is not stacked again, and one saved
                // theme is restored.
                this.ShowContent(c, false);
            }
        }
        else
        {
            this.ShowContent(null, false);
            this.finished = true;
            this.DialogResult = System.Windows.Forms.DialogResult.OK;
        }
    }
    
    /// <summary>
    /// Lays items out from the right edge leftwards. Example: bar right 684, offset 8, item width
    /// 75 gives left = 684 - 8 - 75 = 601. A gap of 8 at 1.25 scale rounds to 10, so the offset
    /// becomes 93. A following 80-wide item then gets left = 684 - 93 - 80 = 511, 10 px to the
    /// left.
    /// </summary>
    internal void AddButtonBarItem(System.Windows.Forms.Control a, int b)
    {
        DeployLX.Licensing.v5.ShadowLabel c = (a as DeployLX.Licensing.v5.ShadowLabel);
        if ((c != null))
        {
            c.GetShadow().SetEnabled(false);
        }
        
        this.buttonBar.Controls.Add(a);
        a.Left = ((this.buttonBar.Right - this.buttonBarOffset) 
                    - a.Width);
        // -1 selects the default gap of 8 before scaling. The gap is added after placement, so it
        // separates this item from the next one.
        if ((b == -1))
        {
            b = 8;
        }
        
        b = ((int)(System.Math.Round(((double)((b * ScalingHelper.ScalingLevel.Width))), 0)));
        this.buttonBarOffset = (this.buttonBarOffset + (b + a.Width));
        // An item with Top 0 is centred vertically using integer division. For example, a 23-high
        // item in a 32-high bar gets Top 4.
        if ((a.Top == 0))
        {
            a.Top = ((this.buttonBar.Height - a.Height) 
                        / 2);
        }
        
        // Each new tab-stop item gets TabIndex 0 and moves to the front of the z-order.
        if (a.TabStop)
        {
            a.BringToFront();
            a.TabIndex = 0;
        }
        
        // The top-right anchor keeps each item's distance from the right edge when the bar
        // resizes.
        a.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right))));
    }
    
    /// <summary>
    /// Controls.Clear removes the items that previous content added without disposing them. The
    /// dismiss button is shown only once the context reports it has displayed. The logo's Top is
    /// reused as its left padding. For example, dismiss right 30 and logo top 3 put the logo at 30
    /// + 8 + 3 = 41.
    /// </summary>
    internal void RebuildButtonBar()
    {
        this.buttonBar.Controls.Clear();
        this.buttonBar.Controls.Add(this.logoBox);
        this.dismissButton.Visible = this.context.HasDisplayed();
        if ((this.context.HasDisplayed() == true))
        {
            this.buttonBar.Controls.Add(this.dismissButton);
            this.logoBox.Left = ((this.dismissButton.Right + 8) 
                        + this.logoBox.Top);
        }
        else
        {
            this.logoBox.Left = this.logoBox.Top;
        }
        
        this.buttonBarOffset = 8;
    }
    
    /// <summary>
    /// Gives the rightmost x taken by the left-side items: the logo when it is visible with an
    /// image, else the dismiss button when visible, else 6.
    /// </summary>
    internal int GetButtonBarEdge()
    {
        if (((this.logoBox.Visible == false) 
                    || (this.logoBox.Image == null)))
        {
            if ((this.dismissButton.Visible == false))
            {
                return 6;
            }
            
            return this.dismissButton.Right;
        }
        
        return this.logoBox.Right;
    }
    
    /// <summary>
    /// The panel animates only when the form is visible, the panel's visibility would change, no
    /// transition is running, and the current content reports that it cannot close. In every other
    /// case the visibility is set directly. A null caption hides the panel.
    /// </summary>
    internal void SetCaption(string a, string b)
    {
        this.captionShown = true;
        if ((((this.Visible == true) 
                    && (this.captionPanel.Visible != (a != null))) 
                    && ((this.transition.IsRunning() == false) 
                    && ((this.currentContent != null) 
                    && (this.currentContent.CanClose() == false)))))
        {
            this.ToggleControls(((DeployLX.Licensing.v5.TriBool)(a != null)), this.captionPanel, this.captionLabel, this.subCaptionLabel);
        }
        else
        {
            this.captionPanel.Visible = (a != null);
        }
        
        this.captionLabel.Text = ReportHelper.FormatMessage(a, new object[0]);
        this.subCaptionLabel.Text = ReportHelper.FormatMessage(b, new object[0]);
        // With a sub-caption, the main label shrinks to 18 scaled pixels to make room, for example
        // 27 at 1.5 scale. Alone, it gets 30, or 45 at that scale.
        if ((b != null))
        {
            this.captionLabel.Height = ((int)((18F * ScalingHelper.ScalingLevel.Height)));
            this.subCaptionLabel.Visible = true;
            return;
        }
        
        this.subCaptionLabel.Visible = false;
        this.captionLabel.Height = ((int)((30F * ScalingHelper.ScalingLevel.Height)));
    }
    
    /// <summary>
    /// Shows a dialog over this form. A ProxyAuthForm is scaled only once, tracked by IsScaled,
    /// while any other form is scaled on every call. Without animation, the dialog is shown on
    /// whichever thread owns it. With animation, the form is dimmed behind the dialog and restored
    /// afterwards.
    /// </summary>
    internal System.Windows.Forms.DialogResult ShowChildDialog(System.Windows.Forms.Form a)
    {
        Guard.NotNull(a, StringTable.GetString(-510186096));
        ProxyAuthForm b = (a as ProxyAuthForm);
        if ((b != null))
        {
            if ((b.IsScaled == false))
            {
                b.Scale(ScalingHelper.ScalingLevel);
                b.IsScaled = true;
            }
        }
        else
        {
            a.Scale(ScalingHelper.ScalingLevel);
        }
        
        if (((this.context.GetClientConfig().UseAnimations() == false) 
                    || (CryptoHelper.IsAnimationDisabled() == true)))
        {
            if (a.InvokeRequired)
            {
                return ((System.Windows.Forms.DialogResult)(a.Invoke(new LicenseForm.ShowDialogCallback(a.ShowDialog))));
            }
            
            if (this.InvokeRequired)
            {
                if (a.IsHandleCreated)
                {
                    return ((System.Windows.Forms.DialogResult)(this.Invoke(new LicenseForm.ShowChildDialogCallback(this.ShowChildDialog), a)));
                }
                return a.ShowDialog(this);
            }
            
            return a.ShowDialog(this);
        }
        
        if ((this.InvokeRequired 
                    && (a.IsHandleCreated == false)))
        {
            return ((System.Windows.Forms.DialogResult)(this.Invoke(new LicenseForm.ShowChildDialogCallback(this.ShowChildDialog), a)));
        }
        
        using (System.Drawing.Bitmap c = this.CaptureSnapshot())
        {
            // BeginInvoke queues the dim effect so it runs from the message loop once ShowDialog
            // is pumping. The dialog is already up when the blur is drawn.
            this.BeginInvoke(new System.Windows.Forms.MethodInvoker(this.ApplyDimOverlay));
            System.Windows.Forms.DialogResult d;
            if (a.InvokeRequired)
            {
                d = ((System.Windows.Forms.DialogResult)(a.Invoke(new LicenseForm.ShowDialogCallback(a.ShowDialog))));
            }
            else
            {
                // No owner is passed when called off this form's UI thread.
                d = a.ShowDialog((this.InvokeRequired ? null : this));
            }
            
            // After the dialog closes, the transition is restarted from the undimmed snapshot,
            // then updated and hidden, which removes the dim overlay.
            this.transition.Start(c, null, 0);
            if (this.transition.InvokeRequired)
            {
                this.transition.Invoke(new System.Windows.Forms.MethodInvoker(this.transition.Update));
                this.transition.Invoke(new System.Windows.Forms.MethodInvoker(this.transition.Hide));
            }
            else
            {
                this.transition.Update();
                this.transition.Hide();
            }
            
            return d;
        }
    }
    
    /// <summary>
    /// Shows or hides a group of controls, wrapped in an animated transition when animations are
    /// on. The Default value flips each control's own visibility one by one. Any other value sets
    /// all controls to the same result of ToBoolean(true).
    /// </summary>
    internal void ToggleControls(DeployLX.Licensing.v5.TriBool a, params System.Windows.Forms.Control[] b)
    {
        if (this.InvokeRequired)
        {
            this.Invoke(new LicenseForm.ToggleControlsCallback(this.ToggleControls), a, b);
            return;
        }
        
        bool c = ((this.context.GetClientConfig().UseAnimations() == true) 
                    && (CryptoHelper.IsAnimationDisabled() == false));
        System.Drawing.Bitmap d = null;
        System.Drawing.Bitmap e = null;
        // A snapshot is taken before the change to freeze the view, and another after it. The
        // transition runs between them with 100.
        if ((c == true))
        {
            d = this.CaptureSnapshot();
            if ((d != null))
            {
                this.transition.Start(d, null, 0);
            }
        }
        
        if ((a == DeployLX.Licensing.v5.TriBoolValue.Default))
        {
            foreach (System.Windows.Forms.Control f in b){
                f.Visible = (f.Visible == false);
            }
        }
        else
        {
            bool g = a.ToBoolean(true);
            foreach (System.Windows.Forms.Control h in b){
                h.Visible = g;
            }
        }
        
        if ((c == true))
        {
            e = this.CaptureSnapshot();
            this.transition.Start(d, e, 100);
        }
    }
    
    /// <summary>
    /// Freezes the current view, then fades it to a blurred copy tinted with a theme colour at
    /// alpha 64, about 25% opacity. The short sleep and DoEvents let pending paints finish before
    /// the capture.
    /// </summary>
    internal void ApplyDimOverlay()
    {
        if ((this.context.GetClientConfig().UseAnimations() == false))
        {
            return;
        }
        
        System.Threading.Thread.Sleep(10);
        System.Windows.Forms.Application.DoEvents();
        
        using (System.IDisposable a = CryptoHelper.RaiseThreadPriority(System.Threading.ThreadPriority.Highest)){
            System.Drawing.Bitmap b = this.CaptureSnapshot();
            System.Drawing.Bitmap c = ImageEffects.CopyBitmap(b, ImageEffects.GetBlurKernel(6F));
            using (System.Drawing.Graphics d = System.Drawing.Graphics.FromImage(c)){
                using (System.Drawing.SolidBrush e = new System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(64, this.GetTheme().GetColors()[StringTable.GetString(-510158695)]))){
                    d.FillRectangle(e, 0, 0, c.Width, c.Height);
                }
            }
            
            this.transition.Start(b, c, 50, true);
        }
    }
    
    /// <summary>
    /// The flag is set before any marshalling, so a repeated or concurrent call returns early
    /// instead of building twice.
    /// </summary>
    private void BuildInfoPanel()
    {
        if (this.infoPanelBuilt)
        {
            return;
        }
        
        this.infoPanelBuilt = true;
        if (this.InvokeRequired)
        {
            this.Invoke(new System.Windows.Forms.MethodInvoker(this.BuildInfoPanel));
            return;
        }
        
        bool a = false;
        // The first 8 pixels added here are top padding. Each AddInfoItem call then appends below
        // the current height.
        this.infoPanel.Height = (this.infoPanel.Height + 8);
        if ((this.context.GetClientConfig().GetVendorName() != null))
        {
            DeployLX.Licensing.v5.ShadowLabel b = new DeployLX.Licensing.v5.ShadowLabel();
            b.Text = this.context.GetClientConfig().GetVendorName();
            // Vendor names shorter than 20 characters use the large font and get 8 extra spacing.
            // Longer names keep the base font.
            if ((b.Text.Length < 20))
            {
                b.Font = this.GetLargeFont();
                this.AddInfoItem(b, null, 8);
            }
            else
            {
                this.AddInfoItem(b, null, 0);
            }
            
            a = true;
        }
        
        if ((this.context.GetClientConfig().GetWebsite() != null))
        {
            DeployLX.Licensing.v5.ShadowLabel c = new DeployLX.Licensing.v5.ShadowLabel();
            c.Text = ReportHelper.FormatMessage(StringTable.GetString(-510149431), new object[0]);
            c.SetUrl(string.Format(StringTable.GetString(-510186009), this.context.GetClientConfig().GetWebsite()));
            this.AddInfoItem(c, this.context.GetClientConfig().GetWebsite(), 0);
            a = true;
        }
        
        if ((this.context.GetClientConfig().GetContactAddress() != null))
        {
            DeployLX.Licensing.v5.ShadowLabel d = new DeployLX.Licensing.v5.ShadowLabel();
            string e = this.context.GetClientConfig().GetContactAddress();
            d.Text = ReportHelper.FormatMessage(StringTable.GetString(-510149570), new object[0]);
            d.SetUrl(e);
            // When the address starts with a prefix from the string table, the first seven
            // characters are removed from the displayed text. The link keeps the full value.
            if (e.StartsWith(StringTable.GetString(-510153008)))
            {
                e = e.Substring(7);
            }
            
            this.AddInfoItem(d, e, 0);
            a = true;
        }
        
        // When any item was added, the full expanded bounds are stored in Tag for ExpandInfoPanel
        // before the panel collapses to its header. The hover handlers and collapseTimer are
        // attached only here, so the timer exists whenever those handlers run. With no items the
        // panel is hidden.
        if (a)
        {
            ReportHelper.ReportControl(this.infoPanel, true, new object[0]);
            this.infoPanel.Top = (this.footerPanel.Top - this.infoPanel.Height);
            this.infoPanel.Tag = this.infoPanel.Bounds;
            this.CollapseInfoPanel();
            this.infoPanel.MouseEnter += new System.EventHandler(this.OnInfoPanelMouseEnter);
            this.infoHeaderLabel.MouseEnter += new System.EventHandler(this.OnInfoPanelMouseEnter);
            this.infoHeaderPanel.MouseEnter += new System.EventHandler(this.OnInfoPanelMouseEnter);
            this.infoPanel.MouseLeave += new System.EventHandler(this.OnInfoPanelMouseLeave);
            this.infoHeaderLabel.MouseLeave += new System.EventHandler(this.OnInfoPanelMouseLeave);
            this.infoHeaderPanel.MouseLeave += new System.EventHandler(this.OnInfoPanelMouseLeave);
            this.collapseTimer = new System.Windows.Forms.Timer();
            this.collapseTimer.Interval = 100;
            this.collapseTimer.Tick += new System.EventHandler(this.OnCollapseTimerTick);
            return;
        }
        
        this.infoPanel.Visible = false;
    }
    
    /// <summary>
    /// Suspending also expands the panel. Resuming changes nothing by itself; ShowContent collapses
    /// the panel afterwards for unlocked content.
    /// </summary>
    internal void SetHoverSuspended(bool a)
    {
        this.hoverSuspended = a;
        if (a)
        {
            this.ExpandInfoPanel();
        }
    }
    
    /// <summary>
    /// Stacks an item below the existing ones. The panel grows by the scaled item height plus c
    /// scaled spacing.
    /// </summary>
    private void AddInfoItem(System.Windows.Forms.Control a, string b, int c)
    {
        a.BackColor = System.Drawing.Color.Transparent;
        a.Left = 8;
        a.Top = this.infoPanel.Height;
        a.Width = (this.infoPanel.Width - 16);
        a.Height = ((int)((a.Height * ScalingHelper.ScalingLevel.Height)));
        this.infoPanel.Height = (this.infoPanel.Height + (a.Height + ((int)((c * ScalingHelper.ScalingLevel.Height)))));
        this.infoPanel.Controls.Add(a);
        a.MouseEnter += new System.EventHandler(this.OnInfoPanelMouseEnter);
        a.MouseLeave += new System.EventHandler(this.OnInfoPanelMouseLeave);
        System.Windows.Forms.Label d = (a as System.Windows.Forms.Label);
        if ((d != null))
        {
            DeployLX.Licensing.v5.ShadowLabel e = (d as DeployLX.Licensing.v5.ShadowLabel);
            if ((e != null))
            {
                e.AddUrlClick(new System.EventHandler(this.OnInfoLinkClick));
                e.GetShadow().SetOpacity(32);
            }
        }
        
        // The optional secondary text is a 7.5 pt white label. Its top is placed one scaled
        // form-font size above the current panel bottom, plus 3. For example, height 50 with a 9
        // pt font at scale 1 gives top 44. The panel then ends 10 scaled pixels below that label.
        if ((b != null))
        {
            System.Windows.Forms.Label f = new System.Windows.Forms.Label();
            f.Text = b;
            f.Font = new System.Drawing.Font(this.Font.FontFamily, 7.5F, System.Drawing.FontStyle.Regular);
            f.Left = 16;
            f.Top = ((int)(((this.infoPanel.Height - (this.Font.Size * ScalingHelper.ScalingLevel.Height)) + 3F)));
            f.Width = (this.infoPanel.Width - 24);
            f.BackColor = System.Drawing.Color.Transparent;
            f.ForeColor = System.Drawing.Color.White;
            this.infoPanel.Height = (f.Bottom + ((int)((10F * ScalingHelper.ScalingLevel.Height))));
            this.infoPanel.Controls.Add(f);
            f.BringToFront();
            f.MouseEnter += new System.EventHandler(this.OnInfoPanelMouseEnter);
            f.MouseLeave += new System.EventHandler(this.OnInfoPanelMouseLeave);
        }
    }
    
    /// <summary>
    /// Leaves only the header strip plus one pixel, sitting just above the footer. For example,
    /// footer top 421 and header height 20 give y 400 and height 21.
    /// </summary>
    private void CollapseInfoPanel()
    {
        this.infoPanel.SetBounds(0, ((this.footerPanel.Top - this.infoHeaderPanel.Height) - 1), this.infoPanel.Width, (this.infoHeaderPanel.Height + 1));
    }
    
    /// <summary>
    /// Restores the stored size, bottom-aligned to the footer's current top, and cancels any
    /// pending collapse. Without a stored Tag nothing happens.
    /// </summary>
    private void ExpandInfoPanel()
    {
        if ((this.infoPanel.Tag != null))
        {
            System.Drawing.Rectangle a = ((System.Drawing.Rectangle)(this.infoPanel.Tag));
            this.infoPanel.SetBounds(a.X, (this.footerPanel.Top - a.Height), a.Width, a.Height);
            this.collapseTimer.Stop();
            this.collapseTimer.Interval = 100;
        }
    }
    
    /// <summary>
    /// Moving between the panel's children raises a leave and then an enter. The enter stops the
    /// timer the leave just started, so the panel does not collapse while the mouse stays over it.
    /// </summary>
    private void OnInfoPanelMouseEnter(object a, System.EventArgs b)
    {
        this.ExpandInfoPanel();
        this.collapseTimer.Stop();
    }
    
    /// <summary>
    /// The Windows Forms timer repeats every 100 ms, and each tick collapses the panel again until
    /// an enter or expand stops it.
    /// </summary>
    private void OnInfoPanelMouseLeave(object a, System.EventArgs b)
    {
        if ((this.hoverSuspended == false))
        {
            this.collapseTimer.Start();
        }
    }
    
    private void OnCollapseTimerTick(object a, System.EventArgs b)
    {
        this.CollapseInfoPanel();
    }
    
    /// <summary>
    /// This handler is attached only to ShadowLabel items in AddInfoItem, so the sender cast
    /// matches there.
    /// </summary>
    private void OnInfoLinkClick(object a, System.EventArgs b)
    {
        ByteEncoder.OpenUrl((a as DeployLX.Licensing.v5.ShadowLabel).GetUrl(), true);
    }
    
    /// <summary>
    /// Re-reads the current theme into every styled control. It marshals itself to the UI thread,
    /// because it is also reached from the thread-pool theme timer. A theme setting equal to a
    /// particular string-table value turns text shadows off. An empty shadow colour falls back to
    /// black.
    /// </summary>
    private void ApplyThemeStyles()
    {
        if (this.InvokeRequired)
        {
            this.Invoke(new System.Windows.Forms.MethodInvoker(this.ApplyThemeStyles));
            return;
        }
        
        bool a = true;
        if ((this.theme.GetSettings()[StringTable.GetString(-510185996)] == StringTable.GetString(-510153456)))
        {
            a = false;
        }
        
        System.Drawing.Color b = this.theme.GetColors()[StringTable.GetString(-510186035)];
        if ((b == System.Drawing.Color.Empty))
        {
            b = System.Drawing.Color.Black;
        }
        
        this.Icon = this.theme.GetIcon();
        this.captionPanel.BackColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186201), new string[] {
                    StringTable.GetString(-510158698)});
        this.captionPanel.SetEndColor(this.theme.GetColors().GetColor(StringTable.GetString(-510186200), new string[] {
                    StringTable.GetString(-510158695)}));
        this.infoHeaderLabel.Font = this.GetBoldBaseFont();
        this.infoHeaderLabel.GetShadow().SetEnabled(a);
        this.infoHeaderLabel.GetShadow().SetColor(b);
        this.captionLabel.Font = this.GetBoldFont();
        this.captionLabel.GetShadow().SetEnabled(a);
        this.captionLabel.GetShadow().SetColor(b);
        this.infoHeaderPanel.BackColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186183), new string[] {
                    StringTable.GetString(-510154366)});
        this.infoHeaderPanel.SetEndColor(this.theme.GetColors().GetColor(StringTable.GetString(-510186220), new string[] {
                    StringTable.GetString(-510158698)}));
        this.infoPanel.BackColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186129), new string[] {
                    StringTable.GetString(-510154366)});
        this.infoPanel.SetEndColor(this.theme.GetColors().GetColor(StringTable.GetString(-510186118), new string[] {
                    StringTable.GetString(-510158524)}));
        this.captionSeparator.SetEndColor(this.theme.GetColors().GetColor(StringTable.GetString(-510186155), new string[] {
                    StringTable.GetString(-510158657)}));
        this.captionSeparator.BackColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186322), new string[] {
                    StringTable.GetString(-510186201),
                    StringTable.GetString(-510158698)});
        this.captionLabel.ForeColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186361), new string[] {
                    StringTable.GetString(-510154708),
                    StringTable.GetString(-510151526)});
        this.subCaptionLabel.ForeColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186345), new string[] {
                    StringTable.GetString(-510186361),
                    StringTable.GetString(-510154708),
                    StringTable.GetString(-510151526)});
        this.subCaptionLabel.GetShadow().SetEnabled(a);
        this.subCaptionLabel.GetShadow().SetColor(b);
        this.infoHeaderLabel.ForeColor = this.theme.GetColors().GetColor(StringTable.GetString(-510154539), new string[] {
                    StringTable.GetString(-510154708),
                    StringTable.GetString(-510151526)});
        System.Drawing.Color c = this.theme.GetColors().GetColor(StringTable.GetString(-510186270), new string[] {
                    StringTable.GetString(-510151526)});
        // Every label in the info panel except the header gets the same text colour and shadow
        // settings.
        foreach (System.Windows.Forms.Control d in this.infoPanel.Controls)
        {
            if (((d is System.Windows.Forms.Label) 
                        && (d != this.infoHeaderLabel)))
            {
                d.ForeColor = c;
                DeployLX.Licensing.v5.ShadowLabel e = (d as DeployLX.Licensing.v5.ShadowLabel);
                if ((e != null))
                {
                    e.GetShadow().SetEnabled(a);
                    e.GetShadow().SetColor(b);
                }
            }
        }
        
        this.BackColor = this.theme.GetColors().GetColor(StringTable.GetString(-510154306), new string[] {
                    StringTable.GetString(-510154366)});
        foreach (System.Windows.Forms.Control f in this.buttonBar.Controls)
        {
            if ((f is DeployLX.Licensing.v5.SkinnedButton))
            {
                ((DeployLX.Licensing.v5.SkinnedButton)(f)).SetGlass(this.theme.UseGlassButtons());
            }
            
            // Button bar labels are coloured in this order: a ThemeLabel uses its own colour keys,
            // a label with a URL uses a link key, and any other label uses the default key.
            if ((f is System.Windows.Forms.Label))
            {
                DeployLX.Licensing.v5.ThemeLabel g = (f as DeployLX.Licensing.v5.ThemeLabel);
                if (((g == null) 
                            || (g.GetColorKeys() == null)))
                {
                    if (((g == null) 
                                || (g.GetUrl() == null)))
                    {
                        f.ForeColor = this.theme.GetColors().GetColor(StringTable.GetString(-510158604), new string[] {
                                    StringTable.GetString(-510151526)});
                    }
                    else
                    {
                        f.ForeColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186243), new string[] {
                                    StringTable.GetString(-510158604),
                                    StringTable.GetString(-510151526)});
                    }
                }
                else
                {
                    f.ForeColor = this.theme.GetColors().GetColor(StringTable.GetString(-510186282), g.GetColorKeys());
                }
                
                DeployLX.Licensing.v5.ShadowLabel h = (f as DeployLX.Licensing.v5.ShadowLabel);
                if ((h != null))
                {
                    h.GetShadow().SetEnabled(a);
                    h.GetShadow().SetColor(b);
                }
            }
        }
        
        this.infoPanel.BackgroundImage = this.SelectImage(this.theme.GetImages()[StringTable.GetString(-510186274)], this.infoPanel.BackgroundImage);
        this.infoHeaderPanel.BackgroundImage = this.SelectImage(this.theme.GetImages()[StringTable.GetString(-510186464)], this.infoHeaderPanel.BackgroundImage);
        // A caption image replaces the drawn separator line.
        System.Drawing.Bitmap i = this.theme.GetImages()[StringTable.GetString(-510186201)];
        if ((i != null))
        {
            this.captionSeparator.Visible = false;
            this.captionPanel.BackgroundImage = this.SelectImage(i, this.captionPanel.BackgroundImage);
        }
        else
        {
            this.captionSeparator.Visible = true;
        }
        
        System.Drawing.Bitmap j = this.theme.GetImages()[StringTable.GetString(-510158651)];
        // With a footer image, the button bar becomes transparent so the stretched image shows
        // through. Without one, the footer's gradient colours are copied to the button bar.
        if ((j != null))
        {
            this.buttonBar.BackColor = System.Drawing.Color.Transparent;
            this.buttonBar.SetEndColor(System.Drawing.Color.Empty);
            this.footerPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
        }
        else
        {
            this.footerPanel.BackColor = this.theme.GetColors()[StringTable.GetString(-510158651)];
            this.footerPanel.SetEndColor(this.theme.GetColors()[StringTable.GetString(-510158634)]);
            this.buttonBar.BackColor = this.footerPanel.BackColor;
            this.buttonBar.SetEndColor(this.footerPanel.GetEndColor());
        }
        
        this.footerPanel.BackgroundImage = this.SelectImage(j, this.footerPanel.BackgroundImage);
        this.logoBox.Image = this.SelectImage(this.theme.GetImages()[StringTable.GetString(-510186436)], this.logoBox.Image);
        if ((this.logoBox.Image != null))
        {
            this.logoBox.Visible = true;
            if ((this.theme.GetSettings()[StringTable.GetString(-510186483)] != null))
            {
                this.logoBox.Tag = CryptoHelper.ResolveUrl(this.theme.GetSettings()[StringTable.GetString(-510186483)], this.context);
            }
            else
            {
                this.logoBox.Tag = null;
            }
            
            // The logo is capped at 27 high and 134 wide and centred vertically to the right of
            // the dismiss button. For example, bar height 32 with a 40-high image gives height 27
            // and offset 2, and a dismiss right of 30 gives x = 30 + 8 + 2 = 40.
            int k = System.Math.Min(27, this.logoBox.Image.Height);
            int l = ((this.buttonBar.Height - k) 
                        / 2);
            this.logoBox.SetBounds(((this.dismissButton.Visible ? (this.dismissButton.Right + 8) : 0) 
                            + l), l, System.Math.Min(134, this.logoBox.Image.Width), k);
        }
        else
        {
            this.logoBox.Visible = false;
        }
        
        this.logoBox.Cursor = ((this.logoBox.Tag == null) ? System.Windows.Forms.Cursors.Default : System.Windows.Forms.Cursors.Hand);
        // The current content is told to restyle its own controls after the shell has been
        // updated.
        if ((this.currentContent != null))
        {
            this.currentContent.OnChanged(System.EventArgs.Empty);
        }
    }
    
    /// <summary>
    /// The dismiss button is shown only when the context reports it has displayed. A click raises
    /// the provider's usage event for the current content.
    /// </summary>
    private void OnDismissButtonClick(object a, System.EventArgs b)
    {
        if ((this.currentContent != null))
        {
            SecureLicenseProvider.RaiseUsage(new LicenseContextEventArgs(this.currentContent));
        }
    }
    
    /// <summary>
    /// These delegates carry the matching methods through Invoke and BeginInvoke when a call
    /// arrives off the UI thread.
    /// </summary>
    private delegate void DisposeCallback(bool a);
    
    private delegate System.Windows.Forms.DialogResult ShowDialogCallback();
    
    private delegate void ResultCallback(ActionResult a);
    
    private delegate System.Windows.Forms.DialogResult ShowChildDialogCallback(System.Windows.Forms.Form a);
    
    private delegate void ToggleControlsCallback(DeployLX.Licensing.v5.TriBool a, params System.Windows.Forms.Control[] b);
    
    private delegate void ShowContentCallback(ThemedFormBase a, bool b);
}
