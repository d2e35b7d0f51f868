/*
 * Holds a grouping record for an entity exchange layer, a mesh container, a vertex-list entity and
 * a licence-code dialog. GroupRecord parses a group entry from raw text into an owner index and
 * child indices, resolves them to items through the shared item table, and writes the group by
 * writing the owner and each child first and then its own line with the pointers they returned.
 * MeshData stores vertices, faces and bounds. VertexSolid writes a point array as a count followed
 * by coordinate triplets and reads that layout back. LicenseDialog builds one code-entry row per
 * visible limit in OnReset, then applies the entered codes or opens a validation page when its
 * buttons are clicked.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using devDept.Geometry;
using DeployLX.Licensing.v5;

/// <summary>
/// Holds the display scaling factor that LicenseDialog.OnReset uses to space its code rows.
/// </summary>
static class ScalingHelper
{
    /// <summary>
    /// Set once, when the type is first used, and not refreshed after that, so a later change of
    /// display scaling is not picked up.
    /// </summary>
    static internal System.Drawing.SizeF ScalingLevel = devDept.Geometry.Utility.GetScalingLevel();

}

/// <summary>
/// Works through three states, one step per ResetResolved call: Raw text is parsed into indices,
/// Parsed indices are looked up as items, and Resolved only sets the flag.
/// </summary>
sealed class GroupRecord : ItemBase
{
    /// <summary>
    /// Owner id parsed from the first token; it is 0 when that token is not a number, because
    /// TryParse sets its output to 0 on failure.
    /// </summary>
    internal int GroupIndex;
    internal ItemBase Owner;
    /// <summary>
    /// Child ids in text order, with -1 for any token that is not a number; null for records built
    /// from a Carrier.
    /// </summary>
    internal List<int> ChildIndices;
    internal List<ItemBase> Children;

    /// <summary>
    /// Runs the first ResetResolved step at once, so a record whose base state is Raw has its
    /// indices parsed but no items looked up yet.
    /// </summary>
    internal GroupRecord(int a, string b, System.Collections.Hashtable c)
        : base(a, StringTable.Get(-510220334), b, c)
    {
        this.GroupIndex = -1;
        this.Owner = null;
        this.ChildIndices = null;
        this.Children = null;
        // The fields are cleared first so the Parsed step later starts from an empty owner and
        // child list.
        this.ResetResolved();

    }

    /// <summary>
    /// Builds an already-linked group from the carrier's owner and a copy of the given list.
    /// ChildIndices stays null, so AppendChildPointers writes from Children directly.
    /// </summary>
    internal GroupRecord(Carrier a, List<ItemBase> b)
    {
        this.Owner = a.Owner;
        this.Children = new List<ItemBase>();
        foreach (ItemBase c in b)
        {
            this.Children.Add(c);

        }

    }

    /// <summary>
    /// A second call is needed after parsing: the Raw branch only moves the state to Parsed, and
    /// the Parsed branch does the item lookups.
    /// </summary>
    internal override void ResetResolved()
    {
        base.isResolved = false;
        switch (base.state)
        {
            case ParseState.Raw:

                {
                    int c;

                    string d = base.text;
                    string i = string.Empty;
                    string k = string.Empty;
                    // ReadToken takes the first token out of d into i, so d then holds the rest of
                    // the text, where the child list is searched.
                    TokenReader.ReadToken(ref d, ref i);
                    i = i.Trim();
                    // The first character of the trimmed token is dropped before parsing; for
                    // example a one-character prefix followed by 12 gives GroupIndex 12. An empty
                    // token makes Remove throw.
                    i = i.Remove(0, 1);
                    int g13 = 0;
                    int.TryParse(i, out g13);
                    this.GroupIndex = g13;
                    // The child list is the text between these two delimiters. If the closing one
                    // is missing or comes before the opening one, the Substring length is negative
                    // and Substring throws.
                    int m = d.IndexOf(StringTable.Get(-510197731));
                    int n = d.IndexOf(StringTable.Get(-510197420));
                    this.ChildIndices = new List<int>();
                    k = d.Substring(m + 1, n - m - 1);
                    string o = string.Empty;
                    // The loop ends only because ReadToken removes each token from k; every token
                    // is trimmed and loses its first character, like the owner token.
                    while (k.Length > 0)
                    {
                        TokenReader.ReadToken(ref k, ref o);
                        o = o.Trim();
                        o = o.Remove(0, 1);
                        int aa = 0;
                        if (int.TryParse(o, out aa))
                        {
                            c = aa;

                        }
                        else
                        {
                            // A non-numeric child token still adds an entry, so the list position
                            // of every later child is kept.
                            c = -1;
                        }
                        this.ChildIndices.Add(c);
                    }
                    // The state moves to Parsed with the flag still false, so a caller must run
                    // ResetResolved again to look up the items.
                    base.isResolved = false;
                    base.state = ParseState.Parsed;
                    break;
                }
            case ParseState.Parsed:
                {
                    // Owner and children are looked up in the shared item table. Each result is
                    // added as returned, so Children has the same count and order as ChildIndices.
                    this.Owner = base.FindById(this.GroupIndex, base.itemTable);
                    this.Children = new List<ItemBase>();
                    for (int a = 0; a < this.ChildIndices.Count; a++)
                    {
                        int c = this.ChildIndices[a];
                        ItemBase e = base.FindById(c, base.itemTable);
                        this.Children.Add(e);
                        // Resolved is set inside the loop, so with no child indices the state
                        // stays Parsed and isResolved stays false.
                        if (this.Owner != null && this.Children != null)
                        {
                            base.isResolved = true;
                            base.state = ParseState.Resolved;
                        }

                    }
                    break;
                }
            case ParseState.Resolved:
                {
                    base.isResolved = true;
                    break;
                }
            default:
                break;
        }

    }

    /// <summary>
    /// Returns the record number from BeginRecord. The child and owner records are written before
    /// this line so the pointers they return can go into it.
    /// </summary>
    internal int WriteResult()
    {
        int a = -1;
        string b = string.Empty;
        string c = string.Empty;
        // The child records are written first; c collects their pointers as a joined string.
        this.AppendChildPointers(ref c);
        // The first matching type decides how the owner is written. An owner of none of these
        // types, or a null owner, leaves the pointer at -1.
        if (this.Owner is PatternEntity)
        {
            a = (this.Owner as PatternEntity).WriteRecord();
        }
        else if (this.Owner as BlockTarget != null)
        {
            a = (this.Owner as BlockTarget).Write();
        }
        else if (this.Owner as MeshTarget != null)
        {
            a = (this.Owner as MeshTarget).Write();
        }
        else if (this.Owner as BlockEntity != null)
        {
            a = (this.Owner as BlockEntity).Write();
        }
        else if (this.Owner as BjjSource != null)
        {
            a = (this.Owner as BjjSource).Write();
        }
        else if (this.Owner as FdgSource != null)
        {
            a = (this.Owner as FdgSource).Write();
        }
        else if (this.Owner as ArcTarget != null)
        {
            a = (this.Owner as ArcTarget).Write();
        }
        else if (this.Owner as PlaneDefinition2 != null)
        {
            a = (this.Owner as PlaneDefinition2).PrintSummary();
        }
        else if (this.Owner as BoundedCurve != null)
        {
            a = (this.Owner as BoundedCurve).WriteRecord();
        }
        // Starts this group's record; b receives its opening text and d the number returned to the
        // caller.
        int d = FileExporter.BeginRecord(StringTable.Get(-510228691), ref b);
        string e = string.Format(StringTable.Get(-510228730), a, c);
        b += e;

        // The whole record goes out as one line, after every record it points to.
        FileExporter.GetWriter().WriteLine(b);
        return d;
    }

    private void AppendChildPointers(ref string a)
    {
        List<int> b = new List<int>();
        int c = -1;
        // Children must not be null even when ChildIndices is set, since its count bounds the
        // loop; ChildIndices needs at least as many entries.
        int d = this.Children.Count;
        // Children are looked up again by index when ChildIndices is set, and otherwise taken
        // from Children. A child whose type is not listed adds no pointer, so the pointer count
        // can be smaller than Children.Count.
        for (int e = 0; e < d; e++)
        {
            ItemBase f;
            if (this.ChildIndices != null)
            {
                c = this.ChildIndices[e];
                f = base.FindById(c, base.itemTable);
            }
            else
            {
                f = this.Children[e];
            }

            // Each listed type is written through its own method and returns its record pointer;
            // the first type that matches is used.
            if (f is PatternEntity)
            {
                int g = (f as PatternEntity).WriteRecord();
                b.Add(g);
            }
            else if (f as Circle2 != null)
            {
                int g = (f as Circle2).Write();
                b.Add(g);
            }
            else if (f as BlockTarget != null)
            {
                int g = (f as BlockTarget).Write();
                b.Add(g);
            }
            else if (f as Arc2 != null)
            {
                int g = (f as Arc2).Write();
                b.Add(g);
            }
            else if (f as MeasurementEntity != null)
            {
                int g = (f as MeasurementEntity).LogMeasurement();
                b.Add(g);
            }
            else if (f as EkrSource != null)
            {
                int g = (f as EkrSource).Write();
                b.Add(g);
            }
            else if (f as FjsSource != null)
            {
                int g = (f as FjsSource).Write();
                b.Add(g);
            }
            else if (f as ReferenceEntity2 != null)
            {
                int g = (f as ReferenceEntity2).CountItems();
                b.Add(g);
            }
            else if (f as LinkedEntityReference != null)
            {
                int g = (f as LinkedEntityReference).LogDescription();
                b.Add(g);
            }
            else if (f as BlockEntity != null)
            {
                int g = (f as BlockEntity).Write();
                b.Add(g);
            }
            else if (f as BoundedCurve != null)
            {
                int g = (f as BoundedCurve).WriteRecord();
                b.Add(g);
            }
            else if (f as FdgSource != null)
            {
                int g = (f as FdgSource).Write();
                b.Add(g);
            }
            else if (f as ArcTarget != null)
            {
                int g = (f as ArcTarget).Write();
                b.Add(g);
            }
            else if (f as PlaneDefinition2 != null)
            {
                int g = (f as PlaneDefinition2).PrintSummary();
                b.Add(g);
            }
            else if (f as BjjSource != null)
            {
                int g = (f as BjjSource).Write();
                b.Add(g);
            }
            else if (f as WeightedEntity != null)
            {
                int g = (f as WeightedEntity).Report();
                b.Add(g);
            }
            else if (f as PositionRecord != null)
            {
                int g = (f as PositionRecord).WriteCoordinates();
                b.Add(g);
            }
            else if (f as ChildNode != null)
            {
                int g = (f as ChildNode).Write();
                b.Add(g);
            }
        }
        // The collected pointers are joined by TokenReader and appended to the caller's string.
        string x = string.Empty;
        TokenReader.JoinPointers(b, ref x);
        a += x;
    }
}

/// <summary>
/// A plain container with no checks: the counts are stored apart from the arrays and are not kept
/// in step with their lengths.
/// </summary>
sealed class MeshData
{
    public Point3D[] Vertices;
    /// <summary>
    /// Set separately from Vertices, so it can differ from Vertices.Length.
    /// </summary>
    public int VertexCount;
    public MeshFace[] Faces;
    public int FaceCount;
    public Point3D MinCorner;
    public Point3D MaxCorner;

    public MeshData()
    {
    }

    /// <summary>
    /// Returns the stored array itself, so changes through the result are seen by this object.
    /// </summary>
    public Point3D[] GetVertices()
    {
        return this.Vertices;
    }

    public int GetVertexCount()
    {
        return this.VertexCount;
    }

    public int GetFaceCount()
    {
        return this.FaceCount;
    }

    public MeshFace[] GetFaces()
    {
        return this.Faces;
    }

}

/// <summary>
/// Holds a point list that is written as a count followed by x, y, z triplets and read back from
/// the same field layout.
/// </summary>
sealed class VertexSolid : IgesEntity
{
    public Point3D[] Vertices;

    /// <summary>
    /// Copies each point into a new Solid3D.Vertex, so later changes to the caller's array do not
    /// reach Vertices.
    /// </summary>
    internal VertexSolid(Point3D[] a, string b)
        : base(StringTable.Get(-510143110), devDept.Eyeshot.Entities.colorMethodType.byEntity, b, Color.Black)
    {
        this.Vertices = new Point3D[a.Length];

        for (int i = 0; i < a.Length; i++)
        {
            Point3D pTmp = a[i];

            this.Vertices[i] = new devDept.Eyeshot.Entities.Solid3D.Vertex(pTmp.X, pTmp.Y, pTmp.Z);

        }
        this.entityType = 502;
        this.trailerText = StringTable.Get(-510175961);
        this.typeFlag = 1;

    }

    /// <summary>
    /// This constructor leaves Vertices unset; ReadParameters is what fills it.
    /// </summary>
    internal VertexSolid(int a, int b)
        : base(a, 0, 0, 0, true, false, b)
    {
    }

    /// <summary>
    /// With two vertices the fields added after the base ones are 2, x0, y0, z0, x1, y1, z1, the
    /// last ending with ';' instead of ','.
    /// </summary>
    public override void BuildParameters(Dictionary<string, int> a)
    {
        base.BuildParameters(a);

        int v = this.Vertices.Length;
        // The count comes first so a reader can size its array before the coordinates.
        this.AddInt(v, ',');

        // Every vertex but the last ends each value with ','; the last one is written after the
        // loop so its z can end the list with ';'.
        for (int i = 0; i < v - 1; i++)
        {
            Point3D pTmp = this.Vertices[i];
            this.AddDouble(pTmp.X, ',');
            this.AddDouble(pTmp.Y, ',');
            this.AddDouble(pTmp.Z, ',');

        }
        // Indexing v - 1 requires at least one vertex.
        Point3D p = this.Vertices[v - 1];

        this.AddDouble(p.X, ',');
        this.AddDouble(p.Y, ',');
        this.AddDouble(p.Z, ';');

    }

    /// <summary>
    /// Field 1 holds the vertex count and fields 2 onward the coordinates, three per vertex; field
    /// 0 is not read here.
    /// </summary>
    internal override void ReadParameters(string a, List<IgesEntity> b)
    {
        string[] c = IgesEntity.SplitFields(a);
        int d = devDept.Eyeshot.Translators.ReadIGES.ParseInteger(c[1]);
        // The count must fit in the fields present: with 8 fields, (8 - 2) / 3 = 2, so at most 2
        // vertices, read from fields 2 to 7.
        if (d < 0 || d > (c.Length - 2) / 3)
        {
            throw new IndexOutOfRangeException();
        }
        this.Vertices = new Point3D[d];
        for (int i = 0; i < d; i++)
        {
            // Vertex i takes its x, y and z from fields 2 + 3i, 3 + 3i and 4 + 3i.
            this.Vertices[i] = new devDept.Eyeshot.Entities.Solid3D.Vertex(devDept.Geometry.Utility.DoubleParse(c[2 + i * 3]), devDept.Geometry.Utility.DoubleParse(c[3 + i * 3]), devDept.Geometry.Utility.DoubleParse(c[4 + i * 3]));

        }

    }
}

/// <summary>
/// Keeps only the visible limits. OnReset builds the texts, buttons and one row per limit from
/// their flags; the buttons then apply codes, open a validation page, open a request link or
/// cancel.
/// </summary>
sealed class LicenseDialog : LicenseFormBase
{
    /// <summary>
    /// When true, OnReset adds no cancel button, so the dialog offers no Incomplete result.
    /// </summary>
    private readonly bool isRequired;

    private SkinnedPanel codesContainer;
    private ShadowLabel instructionsLabel;
    private ShadowLabel emailLabel;
    private BufferedPanel codesPanel;
    private ThemeLabel codesHeaderLabel;
    private ThemeLabel productLabel;
    private SkinnedButton linkButton;

    private ShadowLabel titleLabel;
    private SkinnedButton copyButton;
    /// <summary>
    /// Holds only the limits that were visible when the dialog was built.
    /// </summary>
    private DeployLX.Licensing.v5.Limit[] limits;



    /// <summary>
    /// The limits are filtered on Visible. Each visible one must be a Limit, because ToArray with
    /// typeof(Limit) throws on any other element type.
    /// </summary>
    public LicenseDialog(bool a, params DeployLX.Licensing.v5.Limit[] b)
        : base(null)
    {
        this.isRequired = a;
        this.InitializeComponent();
        this.codesContainer.DockPadding.All = 15;
        System.Collections.ArrayList c = new System.Collections.ArrayList();
        foreach (ILimitCounter tmp in b)
        {
            if (tmp.Visible())
                c.Add(tmp);

        }
        this.limits = (c.ToArray(typeof(Limit)) as Limit[]);
    }

    /// <summary>
    /// Lays out a side panel with the copy and link buttons and a content panel with the title,
    /// email and instruction labels and a code area. The code rows are added later by OnReset.
    /// </summary>
    private void InitializeComponent()
    {
        this.codesContainer = new SkinnedPanel();
        this.codesHeaderLabel = new ThemeLabel();
        this.productLabel = new ThemeLabel();
        this.codesPanel = new BufferedPanel();
        this.instructionsLabel = new ShadowLabel();
        this.titleLabel = new ShadowLabel();
        this.emailLabel = new ShadowLabel();
        this.copyButton = new SkinnedButton();
        this.linkButton = new SkinnedButton();

        this.sidePanel.SuspendLayout();
        this.contentPanel.SuspendLayout();
        this.codesContainer.SuspendLayout();
        this.SuspendLayout();

        this.sidePanel.Controls.Add(this.copyButton);
        this.sidePanel.Controls.Add(this.linkButton);
        this.sidePanel.Location = new System.Drawing.Point(0, 0);
        this.sidePanel.Size = new System.Drawing.Size(170, 421);

        this.sidePanel.TabIndex = 0;
        this.sidePanel.Controls.SetChildIndex(this.linkButton, 0);
        this.sidePanel.Controls.SetChildIndex(this.copyButton, 0);

        this.contentPanel.Controls.Add(this.emailLabel);
        this.contentPanel.Controls.Add(this.instructionsLabel);
        this.contentPanel.Controls.Add(this.titleLabel);
        this.contentPanel.Controls.Add(this.codesContainer);
        this.contentPanel.Location = new System.Drawing.Point(170, 0);
        this.contentPanel.Size = new System.Drawing.Size(514, 421);

        this.codesContainer.BackColor = System.Drawing.Color.Transparent;
        this.codesContainer.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.codesContainer.Controls.Add(this.codesHeaderLabel);
        this.codesContainer.Controls.Add(this.productLabel);
        this.codesContainer.Controls.Add(this.codesPanel);
        this.codesContainer.Location = new System.Drawing.Point(13, 176);
        this.codesContainer.Name = StringTable.Get(-510162541);
        this.codesContainer.SetSkinned(true);
        this.codesContainer.Size = new System.Drawing.Size(488, 226);

        this.codesContainer.TabIndex = 1;
        this.codesHeaderLabel.Location = new System.Drawing.Point(13, 13);
        this.codesHeaderLabel.Name = StringTable.Get(-510150810);
        this.codesHeaderLabel.Size = new System.Drawing.Size(300, 20);

        this.codesHeaderLabel.TabIndex = 3;
        this.codesHeaderLabel.Text = StringTable.Get(-510150785);
        this.codesHeaderLabel.SetThemeFont(ThemeFont.Bold);
        this.productLabel.Location = new System.Drawing.Point(28, 34);
        this.productLabel.Name = StringTable.Get(-510150826);
        this.productLabel.Size = new System.Drawing.Size(445, 33);

        this.productLabel.TabIndex = 2;
        this.productLabel.SetThemeColors(new string[] { StringTable.Get(-510150781), StringTable.Get(-510150683) });
        this.codesPanel.AutoScroll = true;
        this.codesPanel.BackColor = System.Drawing.Color.Transparent;
        this.codesPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.codesPanel.Location = new System.Drawing.Point(15, 74);
        this.codesPanel.Name = StringTable.Get(-510162454);
        this.codesPanel.Size = new System.Drawing.Size(458, 136);

        this.codesPanel.TabIndex = 0;
        this.instructionsLabel.Location = new System.Drawing.Point(16, 111);
        this.instructionsLabel.Name = StringTable.Get(-510162492);
        this.instructionsLabel.Size = new System.Drawing.Size(482, 58);

        this.instructionsLabel.TabIndex = 15;
        this.instructionsLabel.SetThemeFont(ThemeFont.Medium);
        this.titleLabel.Location = new System.Drawing.Point(14, 16);
        this.titleLabel.Name = StringTable.Get(-510162465);
        this.titleLabel.Size = new System.Drawing.Size(482, 34);

        this.titleLabel.TabIndex = 14;
        this.titleLabel.SetThemeColors(new string[] { StringTable.Get(-510151551), StringTable.Get(-510151526) });
        this.emailLabel.Location = new System.Drawing.Point(16, 50);
        this.emailLabel.Name = StringTable.Get(-510162647);
        this.emailLabel.Size = new System.Drawing.Size(482, 61);

        this.emailLabel.TabIndex = 15;
        this.emailLabel.SetThemeFont(ThemeFont.Medium);
        this.copyButton.Location = new System.Drawing.Point(20, 179);
        this.copyButton.Name = StringTable.Get(-510150940);
        this.copyButton.SetSkinned(false);
        this.copyButton.Size = new System.Drawing.Size(130, 25);

        this.copyButton.TabIndex = 3;
        this.copyButton.Text = StringTable.Get(-510150913);
        this.copyButton.UseVisualStyleBackColor = true;

        this.copyButton.Click += new EventHandler(this.OnCopyClick);
        this.linkButton.Location = new System.Drawing.Point(20, 148);
        this.linkButton.Name = StringTable.Get(-510162686);
        this.linkButton.SetSkinned(false);
        this.linkButton.Size = new System.Drawing.Size(130, 25);

        this.linkButton.TabIndex = 4;
        this.linkButton.UseVisualStyleBackColor = true;
        this.linkButton.Click += new System.EventHandler(this.OnLinkClick);

        this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);

        base.SetLocked(true);
        this.Name = StringTable.Get(-510162670);

        this.sidePanel.ResumeLayout(false);
        this.contentPanel.ResumeLayout(false);
        this.codesContainer.ResumeLayout(false);
        this.ResumeLayout(false);

    }

    /// <summary>
    /// Returns the filtered array itself, not a copy.
    /// </summary>
    public DeployLX.Licensing.v5.Limit[] GetLimits()
    {
        return this.limits;

    }

    /// <summary>
    /// Opens the request link that OnReset stored in linkButton.Tag; the button is hidden when
    /// there is no link.
    /// </summary>
    protected override void ShowReport()
    {
        ByteEncoder.Open(this.linkButton.Tag as string, true);

    }

    /// <summary>
    /// Opens a validation progress page for the same limits; OnValidationFinished receives its
    /// result.
    /// </summary>
    protected void ActivateLicenses()
    {
        base.OpenChildFormDefault(new ValidationProgressPage(limits), new ActionCallback(OnValidationFinished));


    }

    /// <summary>
    /// Only Success and Failure are forwarded to RunAction; any other result leaves the dialog
    /// open.
    /// </summary>
    private void OnValidationFinished(ActionResult a)
    {
        switch (a)
        {
            case ActionResult.Success:
                base.RunAction(ActionResult.Success);
                break;
            case ActionResult.Failure:
                base.RunAction(ActionResult.Failure);
                break;

        }
    }

    /// <summary>
    /// Applies every filled-in code box, then reports success or shows an error box.
    /// </summary>
    protected void ValidateEntries()
    {
        DeployLX.Licensing.v5.PromptMaskedEdit tmp;

        // b stays true while every entered code applies; c records that at least one code was
        // entered.
        bool b = true;
        bool c = false;
        foreach (object ctl in this.codesPanel.Controls)
        {
            tmp = ctl as DeployLX.Licensing.v5.PromptMaskedEdit;
            if (tmp != null)
            {
                try
                {
                    ILimitCounter a = tmp.Tag as ILimitCounter;
                    // A box counts as empty when its text is empty or equals the mask's empty
                    // text; such boxes are skipped and do not fail.
                    if (tmp.Text.Length != 0 && tmp.Text != a.GetCodeSettings().GetFormat().GetEmptyText())
                    {
                        c = true;
                        // Codes are applied to the host's licence set. A code that is refused, or
                        // any exception in this block, clears b.
                        if (!a.ApplyCode(base.Host.GetLicenseSet(), tmp.Text))
                        {
                            b = false;
                        }
                    }
                }
                catch
                {
                    b = false;
                }
            }
        }
        // Success needs at least one entered code and no failure, so a form with only empty boxes
        // never succeeds.
        if ((b) && (c))
        {
            base.RunAction(ActionResult.Success);
        }
        else
        {
            string text;
            // When codes were entered, the message adds the licence set's last error details if
            // there are any; otherwise a separate message asks for a code.
            if (c)
            {
                text = ReportHelper.FormatMessage(StringTable.Get(-510162577), new object[0]);
                if (base.GetHost().GetLicenseSet().GetLastError() != null)
                {
                    text = text + StringTable.Get(-510162610) + base.GetHost().GetLicenseSet().GetLastError().GetDetails();
                }
            }
            else
            {
                text = StringTable.Get(-510162598);
            }
            base.ShowMessageBox(text, StringTable.Get(-510162755), MessageBoxButtons.OK, MessageBoxIcon.Hand);
        }
    }

    /// <summary>
    /// Builds the dialog from the visible limits: flags chosen in the first loop pick the texts and
    /// buttons, and the second loop adds one label-and-code-box row per limit.
    /// </summary>
    protected internal override void OnReset()
    {
        DeployLX.Licensing.v5.ThemeLabel a;
        DeployLX.Licensing.v5.LicenseCodeTextBox b;

        int c = 0;
        Button e;
        ILimitCounter limit;

        DeployLX.Licensing.v5.ThemeLabel h;


        bool f = true;
        bool g = false;

        bool j = false;
        string k = null;

        DeployLX.Licensing.v5.ThemeLabel n;

        bool o = false;
        // f ends true only if every visible limit is archived (and also when none is visible); o,
        // g and j turn true if any limit is registered, has retry URIs or accepts a code.
        foreach (DeployLX.Licensing.v5.Limit limitTmp in this.limits)
        {
            limit = limitTmp as ILimitCounter;
            if (limit.Visible())
            {

                if (base.GetHost().GetLicenseSet().IsRegistered(limit) == true)
                    o = true;
                if (limit.Archived() == false)
                {
                    f = false;

                }
                if (((IRetryPolicy)limit).Uris().Count > 0 && limit.Visible())
                {
                    g = true;

                }
                if (limit.CanEnterCode())
                {
                    j = true;

                }
                // Only the first limit with an identifier supplies the request link; later ones
                // are ignored.
                if (k == null && ((ILimitHost)limit).Identifier() != null)
                {
                    k = CryptoHelper.CreateRequestLink(((ILimitHost)limit).Identifier(), base.Host.GetLicenseSet()).ToString();

                }
            }
        }

        // With no registered limit the email label is hidden and the text below moves up into its
        // place.
        this.emailLabel.Visible = o;
        // The old bottom is saved so that, after the container moves up, its height grows by the
        // same amount and its bottom edge stays where it was.
        if (this.emailLabel.Visible == false)
        {
            this.instructionsLabel.Top = this.emailLabel.Top;
            int xx = this.codesContainer.Bottom;
            this.codesContainer.Top = this.instructionsLabel.Bottom + 10;
            this.codesContainer.Height += (xx - this.codesContainer.Bottom);
        }

        // f picks one of two sets of title, email and instruction texts; within each set, retry
        // URIs combined with code entry, retry URIs alone, and neither get different instructions.
        if (f)
        {
            this.titleLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162792), new object[0]);
            this.emailLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162689), new object[]
                                                           {
                                                               base.Host.GetLicenseSet().GetUser().GetEmail()
                                                           });
            if (g && j)
            {
                this.instructionsLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162736), new object[0]);

            }
            else if (g)
            {
                this.instructionsLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162892), new object[0]);

            }
            else
            {
                this.instructionsLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162914), new object[0]);

            }
        }
        else
        {
            this.titleLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162822), new object[0]);
            this.emailLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162857), new object[]
                                                           {
                                                               base.Host.GetLicenseSet().GetUser().GetEmail()
                                                           });
            if (g && j)
            {
                this.instructionsLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162003), new object[0]);

            }
            else if (g)
            {
                this.instructionsLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510162046), new object[0]);

            }
            else
            {
                this.instructionsLabel.Text = ReportHelper.FormatMessage(StringTable.Get(-510161951), new object[0]);

            }
        }
        // Uses the product name from the first limit's code settings when it has one; this needs
        // limits to hold at least one entry.
        this.productLabel.Text = (this.limits[0] as DeployLX.Licensing.v5.Limit).GetCodeSettings().GetProductName() != null ? (this.limits[0] as DeployLX.Licensing.v5.Limit).GetCodeSettings().GetProductName() : ReportHelper.FormatMessage(StringTable.Get(-510161970), new object[0]);

        if (k != null)
        {
            this.linkButton.Tag = k;
            this.linkButton.Text = f ? ReportHelper.FormatMessage(StringTable.Get(-510162139), new object[0]) : ReportHelper.FormatMessage(StringTable.Get(-510161963), new object[0]);

        }
        else
        {
            this.linkButton.Visible = false;
        }

        {
            // j adds the default button that runs ValidateEntries and becomes the host's accept
            // button; g adds a button that runs ActivateLicenses.
            if (j)
            {
                e = base.CreateDefaultButton(f ? StringTable.Get(-510162156) : StringTable.Get(-510162169));
                e.Click += new EventHandler(this.OnActivateClick);
                base.Host.AcceptButton = e;

            }
            if (g)
            {
                e = base.CreateButton((f ? StringTable.Get(-510162049) : StringTable.Get(-510162076)), 30);
                e.Click += new EventHandler(this.OnValidateClick);
            }
            // The cancel button is added only when the dialog is not required, and becomes the
            // host's cancel button.
            if (this.isRequired == false)
            {
                e = base.CreateDefaultButton(StringTable.Get(-510162103));
                e.Image = ImageResources2.GetLogo();
                e.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
                e.Click += new EventHandler(this.OnCancelClick);
                base.Host.CancelButton = e;

            }
            // c is the running y position of the next row in codesPanel.
            c = 0;
            foreach (Limit aTmp in this.limits)
            {
                limit = aTmp as ILimitCounter;
                if (limit.Visible())
                {
                    a = new DeployLX.Licensing.v5.ThemeLabel();

                    a.SetThemeColors(new string[] { StringTable.Get(-510150781), StringTable.Get(-510150683), StringTable.Get(-510151526) });
                    a.AutoSize = true;
                    a.Font = base.GetHost().GetInputFont();
                    a.Text = base.Host.GetLicenseSet().DescribeLimit(limit);
                    a.Tag = limit;


                    // The description label is placed against the right edge after it is added,
                    // since AutoSize gives it its width; the row's other two labels carry no Tag,
                    // so OnCopyClick copies only this one.
                    h = a;
                    this.codesPanel.Controls.Add(h);

                    h.Location = new System.Drawing.Point(this.codesPanel.Width - h.Width, c);
                    h.Anchor = AnchorStyles.Right | AnchorStyles.Top;

                    a = new DeployLX.Licensing.v5.ThemeLabel();

                    a.Text = ReportHelper.FormatMessage(StringTable.Get(-510162266), new object[0]);
                    a.AutoSize = true;
                    a.SetThemeFont(ThemeFont.Bold);
                    n = a;
                    this.codesPanel.Controls.Add(n);
                    // The bold label sits 8 pixels left of the description and 3 pixels lower; the
                    // name label at x = 0 uses the same offset.
                    n.Location = new System.Drawing.Point(h.Left - n.Width - 8, c + 3);
                    n.Anchor = AnchorStyles.Right | AnchorStyles.Top;

                    a = new DeployLX.Licensing.v5.ThemeLabel();

                    a.Text = string.Format(StringTable.Get(-510162251), (f ? ReportHelper.FormatMessage(StringTable.Get(-510162278), new object[0]) : ReportHelper.FormatMessage(StringTable.Get(-510162303), new object[0])), aTmp.GetDisplayName() ?? aTmp.GetName(), limit.GetCodeLabel(base.Host.GetLicenseSet()));

                    a.SetThemeFont(ThemeFont.Bold);
                    a.Location = new System.Drawing.Point(0, c + 3);
                    a.AutoSize = true;

                    DeployLX.Licensing.v5.ThemeLabel q = a;
                    this.codesPanel.Controls.Add(q);

                    // With a 13-pixel label the code box starts 16 pixels below the row top.
                    c += (h.Height + 3);


                    // The box is tagged with its limit, which ValidateEntries and FillEmptyEdits
                    // read back; its mask and character set come from that limit.
                    b = new DeployLX.Licensing.v5.LicenseCodeTextBox();

                    b.Font = base.GetHost().GetInputFont();
                    b.SetCharacterSet(limit.GetCharacterSet());
                    b.SetAutoFormat(true);

                    b.Tag = limit;
                    b.BackColor = System.Drawing.Color.Transparent;
                    b.SetMask(limit.GetCodeSettings().GetFormat().GetMask());
                    b.SetBounds(0, c, codesPanel.Width, b.Height);

                    b.BackColor = System.Drawing.SystemColors.Window;

                    b.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;

                    this.codesPanel.Controls.Add(b);

                    // Only this step is scaled: with a 20-pixel box at scale 1.0, c grows by 36,
                    // so one row takes 16 + 36 = 52.
                    c += (int)((b.Height + 16) * ScalingHelper.ScalingLevel.Height);
                }

            }
            // The code area shrinks to fit only when it has spare room: with c = 52, 52 + 88 = 140
            // is under the designed 226, so the panel gets height 36 and the container 124.
            if (c + 88 < this.codesContainer.Height)
            {
                this.codesPanel.SetBounds(15, (int)(70 * ScalingHelper.ScalingLevel.Height), this.codesPanel.Width, c - 16);
                this.codesContainer.Height = c + 72;
            }

            if (this.codesContainer.Controls.Count > 1)
            {
                this.codesContainer.Controls[1].Select();
            }
        }
    }

    private void OnActivateClick(object a, System.EventArgs b)
    {
        this.ValidateEntries();
    }

    private void OnLinkClick(object a, System.EventArgs b)
    {
        this.ShowReport();
    }

    private void OnValidateClick(object a, System.EventArgs b)
    {
        this.ActivateLicenses();

    }

    private void OnCancelClick(object a, System.EventArgs b)
    {
        base.RunAction(ActionResult.Incomplete);
    }

    /// <summary>
    /// Builds one text line per description label, with the product text, copies them to the
    /// clipboard as text and confirms with a message box.
    /// </summary>
    private void OnCopyClick(object a, System.EventArgs b)
    {
        System.Text.StringBuilder c = new System.Text.StringBuilder();

        foreach (object ctl in this.codesPanel.Controls)
        {
            // Only labels tagged with a limit are used, which are the description labels added in
            // OnReset.
            DeployLX.Licensing.v5.ThemeLabel tmp = ctl as DeployLX.Licensing.v5.ThemeLabel;
            if (tmp != null)
            {
                if (tmp.Tag is ILimitCounter)
                {
                    c.AppendLine(TextFormatter.Format(StringTable.Get(-510162186), ValidatedLimit.ValueNames, new string[] { this.productLabel.Text, tmp.Text }));

                }
            }
        }
        ByteEncoder.CopyToClipboard(System.Windows.Forms.DataFormats.Text, c.ToString());
        base.ShowMessageBox(StringTable.Get(-510152218), StringTable.Get(-510152207), MessageBoxButtons.OK, MessageBoxIcon.Information);
    }

    /// <summary>
    /// Calls the base theme first, so the host's title font is applied last.
    /// </summary>
    protected internal override void ApplyTheme()
    {
        base.ApplyTheme();
        this.titleLabel.Font = base.GetHost().GetTitleFont();

    }

    /// <summary>
    /// After the base call, a true argument fills empty boxes with saved codes and then focuses the
    /// first code box in the panel.
    /// </summary>
    protected internal override void FocusAcceptButton(bool a)
    {
        base.FocusAcceptButton(a);
        if (a == false)
        {
            return;
        }
        this.FillEmptyEdits();
        foreach (object ctl in this.codesPanel.Controls)
        {
            PromptMaskedEdit tmp = ctl as PromptMaskedEdit;
            if (tmp != null)
            {
                tmp.Focus();
                return;
            }
        }
    }

    /// <summary>
    /// Fills only empty code boxes with the licence set's saved code for their limit; typed text is
    /// never replaced.
    /// </summary>
    private void FillEmptyEdits()
    {
        if (codesPanel == null) return;
        foreach (object ctl in this.codesPanel.Controls)
        {
            PromptMaskedEdit tmp = ctl as PromptMaskedEdit;
            // A box's Tag must be its limit, as set in OnReset, for the saved-code lookup.
            if (tmp != null && tmp.Text.Length <= 0)
            {
                ILimitCounter cx = tmp.Tag as ILimitCounter;
                try
                {
                    // An ArgumentOutOfRangeException from the lookup is swallowed, leaving that
                    // box empty.
                    tmp.Text = base.GetHost().GetLicenseSet().GetSavedCode(cx);
                }
                catch (ArgumentOutOfRangeException)
                {
                }
            }
        }
    }

    /// <summary>
    /// Fills empty code boxes once the dialog is shown.
    /// </summary>
    protected internal override void OnShown()
    {
        base.OnShown();
        this.FillEmptyEdits();


    }
}
