/*
 * Lets the user pick a specific cutting force (Kc) entry for a material in use and reads off Kc at
 * a chosen feed. On Load, DgvInit builds two frozen header rows and one column per value in
 * SpecificCutForceKcInfo.FeedSpeeds. DgvDraw then fills one row per matching entry and keeps that
 * entry in the row's Tag. Selecting a row sets SelectedKcInfo. The editor's handlers move the feed
 * between numFeedRate and FeedSpeed, and Draw interpolates the entry's valid values at that feed
 * into CalculatedKc. OK closes only when CalculatedKc passes IsValue, so callers read it after
 * DialogResult.OK.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.VibrationStabilityLimitLine.LimitLines;

public class SelectSpCutForceForm : KmDialogBase
{
    /// <summary>
    /// Rows 0 and 1 of the grid act as column headers, so the data row for list index i sits at row
    /// i + 2.
    /// </summary>
    private const int HeaderRowCount = 2;

    private IContainer components;
    private LinerPanel linerPanel1;
    private Panel panel1;
    private Label label1;
    private KmButton btnOk;
    private Panel panel2;
    private KmButton btnCancel;
    private LinerPanel linerPanel2;
    private NumericBox numFeedRate;
    private Label label2;
    private KmDataGridView dgv;
    private DataGridViewTextBoxColumn clmWorkMaterials;
    private Editor editor;
    private LinerPanel linerPanel3;
    private Label label3;
    private TextBox txtResult;
    private Panel panel3;

    private List<DataGridViewColumn> KcColumns { get; set; } = new List<DataGridViewColumn>();

    private double FeedSpeed { get; set; } = 0.1;

    private Range<double> FeedSpeedRange { get; set; } = new(0.001, 10);

    /// <summary>
    /// Handed to the caller, and NaN whenever Draw has no selected entry to compute from.
    /// </summary>
    public double CalculatedKc { get; private set; } = double.NaN;

    private SpecificCutForceKcInfo? SelectedKcInfo { get; set; }

    private MainSeq Seq { get; set; }

    private List<SpecificCutForceKcInfo> SpCutForceList => Seq.SpecificCutForceList;

    /// <summary>
    /// Set at the end of Load, so dgv_SelectionChanged ignores selection changes made while the
    /// grid is still being built.
    /// </summary>
    private bool Initialized { get; set; }

    /// <summary>
    /// ユーザーの使用材種に該当する切削力情報リストを取得する
    /// </summary>
    private List<SpecificCutForceKcInfo> GetUsageSpCutForceList()
    {
        var usageMatIds = Seq.MaterialUsageList.Select(x => x.WorkMaterialId).ToList();
        // An entry is kept when at least one of its material ids is in use, and entries keep the
        // order of SpCutForceList. With no materials in use the result is empty.
        var ret = SpCutForceList.Where(x => x.WorkMaterialIds.Any(y => usageMatIds.Contains(y))).ToList();
        return ret;
    }

    public SelectSpCutForceForm(MainSeq seq)
    {
        InitializeComponent();
        Gui.Init(this);
        this.ChangeFont();
        this.RefreshTabIndex();
        btnCancel.Text = ResStr(3);
        label1.Text = ResStr(4);
        label2.Text = ResStr(5);
        clmWorkMaterials.HeaderText = ResStr(6);
        label3.Text = ResStr(7);
        this.Text = ResStr(8);
        Seq = seq;
        txtResult.ForeColor = Gui.TextColor;
    }

    private void btnCancel_Click(object sender, EventArgs e)
    {
        DialogResult = DialogResult.Cancel;
    }

    private void btnOk_Click(object sender, EventArgs e)
    {
        // Passes the feed in the box through the editor before CalculatedKc is checked.
        editor.Update();
        if (!CalculatedKc.IsValue())
        {
            MsgBox.Show(ResStr(1));
            return;
        }
        DialogResult = DialogResult.OK;
    }

    private void editor_ConfigToCtl(object sender, EventArgs e)
    {
        // FeedSpeed is handed to the box together with FeedSpeedRange, and Draw recomputes the
        // result for the current selection.
        numFeedRate.SetValue(FeedSpeed, FeedSpeedRange);
        Draw();
    }

    private void editor_CtlToConfig(object sender, EventArgs e)
    {
        FeedSpeed = numFeedRate.Value.ToDbl();
    }

    private void Draw()
    {
        if (SelectedKcInfo == null)
        {
            txtResult.Text = "-";
            CalculatedKc = double.NaN;
            return;
        }


        // Interpolates over the entry's valid feed and Kc pairs between the first and last index.
        // For example, a result of 1234.5678 is shown as 1234.568.
        var (feeds, kcs) = SelectedKcInfo.GetValidKcs();
        var feed = FeedSpeed;
        var calc = Interpolation.Find<double, double>(feeds, kcs, feed, 0, feeds.LastIndex(), false);

        txtResult.Text = $"{calc:0.000}";
        CalculatedKc = calc;
    }

    private void DgvInit()
    {
        KcColumns = SpecificCutForceKcInfo.FeedSpeeds.ToList(x => NewColumn($"{x:F1}"));
        dgv.Columns.AddRange(KcColumns.ToArray());

        dgv.ColumnHeadersVisible = false;
        // Header rows copy the column header style and are frozen, so they stay on top while data
        // rows scroll.
        dgv.RowCount = HeaderRowCount;
        HeaderRowCount.Times().ToList().ForEach(x =>
        {
            var row = dgv.Rows[x];
            row.DefaultCellStyle = dgv.ColumnHeadersDefaultCellStyle.Clone();
            row.Frozen = true;
        });

        // The material caption spans both header rows. The Kc caption in row 0 spans every Kc
        // column, and row 1 shows each column's feed header.
        var c0 = dgv[clmWorkMaterials, 0];
        c0.SetSpan(1, 2);
        c0.AsText().Value = clmWorkMaterials.HeaderText;
        c0.ReadOnly = true;

        var c1 = dgv[KcColumns.First(), 0];
        c1.SetSpan(KcColumns.Count, 1);
        c1.AsText().Value = ResStr(2);
        c1.ReadOnly = true;
        KcColumns.ForEach(x =>
        {
            var c = dgv[x, 1];
            c.AsText().Value = x.HeaderText;
            c.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            c.ReadOnly = true;
        });
    }

    private void SelectSpCutForceForm_Load(object sender, EventArgs e)
    {
        // DgvInit must run first, because DgvDraw writes into the KcColumns it creates.
        DgvInit();
        DgvDraw();
        editor.Update(false);
        Initialized = true;
    }

    private void DgvDraw()
    {
        var list = GetUsageSpCutForceList();
        // A row names only the materials in use, without changing the shared entries.
        var usageMatIds = Seq.MaterialUsageList.Select(x => x.WorkMaterialId).ToList();
        // Keeps the two header rows and resizes the grid to exactly one row per entry.
        dgv.RowCount = HeaderRowCount + list.Count;
        for (int i = 0; i < list.Count; i++)
        {
            var sp = list[i];
            var rowIndex = i + HeaderRowCount;
            // Only in-use materials are named. For example, entry ids {3, 5, 7} with ids 5 and 9
            // in use show only the name for 5.
            dgv[clmWorkMaterials, rowIndex].Value = sp.WorkMaterialIds.Intersect(usageMatIds).Select(GetMaterialName).ToList().JoinStr(",");
            // Zip stops at the shorter of the columns and the entry's Kcs, and values near -999999
            // show as blank cells.
            foreach (var (column, kc) in KcColumns.Zip(sp.Kcs))
            {
                var isEmpty = kc.NearlyEquals(-999999d);
                dgv[column, rowIndex].Value = isEmpty ? "" : $"{kc}";
            }
            // The Tag lets dgv_SelectionChanged recover the entry; header rows carry no Tag.
            dgv.Rows[rowIndex].Tag = sp;
        }
    }

    public string GetMaterialName(int id)
    {
        // Negative ids and ids missing from MaterialList both give an empty name.
        if (id < 0)
        {
            return "";
        }
        return Seq.MaterialList.FirstOrDefault(x => x.Id == id)?.Name ?? "";
    }

    public List<string> GetKcMaterialNames(SpecificCutForceKcInfo kc)
    {
        return kc.WorkMaterialIds.ToList(GetMaterialName);
    }

    private void dgv_SelectionChanged(object sender, EventArgs e)
    {
        if (!Initialized)
        {
            return;
        }
        // Selecting a header row or nothing clears SelectedKcInfo, so Draw falls back to "-" and
        // NaN.
        if (dgv.SelectedRows.Count > 0 && dgv.SelectedRows[0].TagOrDefault<SpecificCutForceKcInfo>() != null)
        {
            SelectedKcInfo = dgv.SelectedRows[0].TagOrDefault<SpecificCutForceKcInfo>();
        }
        else
        {
            SelectedKcInfo = null;
        }
        editor.Update();
    }

    /// <summary>
    /// Kc columns are read-only, cannot be resized or sorted by the user, and share the grid width
    /// through Fill.
    /// </summary>
    internal static DataGridViewColumn NewColumn(string text)
    {
        return new DataGridViewTextBoxExColumn()
        {
            ReadOnly = true,
            Resizable = DataGridViewTriState.False,
            SortMode = DataGridViewColumnSortMode.NotSortable,
            AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill,
            DefaultCellStyle = { Alignment = DataGridViewContentAlignment.MiddleRight },
            HeaderText = text
        };
    }

    /// <summary>
    /// Wired to numFeedRate.Validated, so a new feed is applied once focus leaves the box.
    /// </summary>
    private void ctrl_change(object sender, EventArgs e)
    {
        editor.Update();
    }

    private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SelectSpCutForceForm), no);

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// pnlMenu and pnlMain come from KmDialogBase. The OK and Cancel buttons go into pnlMenu, and
    /// the grid, feed box and result box go into pnlMain.
    /// </summary>
    private void InitializeComponent()
    {
        components = new Container();
        var resources = new ComponentResourceManager(typeof(SelectSpCutForceForm));
        var mouseOverCellStyle1 = new DataGridViewMouseOverCellStyle();
        var sortOption1 = new DataGridViewSortOption();
        linerPanel1 = new LinerPanel();
        btnOk = new KmButton();
        panel2 = new Panel();
        btnCancel = new KmButton();
        panel1 = new Panel();
        label1 = new Label();
        linerPanel2 = new LinerPanel();
        numFeedRate = new NumericBox();
        label2 = new Label();
        dgv = new KmDataGridView();
        clmWorkMaterials = new DataGridViewTextBoxColumn();
        editor = new Editor(components);
        linerPanel3 = new LinerPanel();
        label3 = new Label();
        panel3 = new Panel();
        txtResult = new TextBox();
        pnlMenu.SuspendLayout();
        pnlMain.SuspendLayout();
        linerPanel1.SuspendLayout();
        panel1.SuspendLayout();
        linerPanel2.SuspendLayout();
        ((ISupportInitialize)dgv).BeginInit();
        linerPanel3.SuspendLayout();
        SuspendLayout();
        // 
        // pnlMenu
        // 
        pnlMenu.Controls.Add(linerPanel1);
        pnlMenu.Location = new Point(0, 620);
        pnlMenu.Size = new Size(1143, 40);
        // 
        // pnlMain
        // 
        pnlMain.Controls.Add(dgv);
        pnlMain.Controls.Add(linerPanel3);
        pnlMain.Controls.Add(linerPanel2);
        pnlMain.Controls.Add(panel1);
        pnlMain.Size = new Size(1143, 612);
        // 
        // linerPanel1
        // 
        linerPanel1.Controls.Add(btnOk);
        linerPanel1.Controls.Add(panel2);
        linerPanel1.Controls.Add(btnCancel);
        linerPanel1.Dock = DockStyle.Right;
        linerPanel1.Header.FontSize = 0F;
        linerPanel1.Header.ForeColor = SystemColors.ControlText;
        linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
        linerPanel1.Header.Text = "";
        linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
        linerPanel1.Header.Visible = false;
        linerPanel1.Header.Width = 150;
        linerPanel1.Location = new Point(869, 2);
        linerPanel1.Name = "linerPanel1";
        linerPanel1.Size = new Size(272, 36);
        linerPanel1.TabIndex = 0;
        linerPanel1.UnderlineColor = SystemColors.ControlDark;
        linerPanel1.UnderlineVisible = false;
        // 
        // btnOk
        // 
        btnOk.BackgroundImage = (Image)resources.GetObject("btnOk.BackgroundImage");
        btnOk.BackgroundImageLayout = ImageLayout.Stretch;
        btnOk.BackgroundSize = 0;
        btnOk.DisabledImage = null;
        btnOk.EnabledImage = null;
        btnOk.FillColor = Color.Transparent;
        btnOk.FillColor2 = Color.Transparent;
        linerPanel1.SetHorizontalDock(btnOk, LinerPanelHorizontalDock.Right);
        btnOk.Location = new Point(36, 0);
        btnOk.Name = "btnOk";
        btnOk.Size = new Size(113, 36);
        btnOk.Style = ButtonStyle.Normal;
        btnOk.TabIndex = 1;
        btnOk.Text = "OK";
        btnOk.UseVisualStyleBackColor = true;
        linerPanel1.SetVerticalDock(btnOk, LinerPanelVerticalDock.Fill);
        btnOk.Click += new EventHandler(btnOk_Click);
        // 
        // panel2
        // 
        linerPanel1.SetHorizontalDock(panel2, LinerPanelHorizontalDock.Right);
        panel2.Location = new Point(149, 0);
        panel2.Name = "panel2";
        panel2.Size = new Size(10, 36);
        panel2.TabIndex = 2;
        linerPanel1.SetVerticalDock(panel2, LinerPanelVerticalDock.Fill);
        // 
        // btnCancel
        // 
        btnCancel.BackgroundImage = (Image)resources.GetObject("btnCancel.BackgroundImage");
        btnCancel.BackgroundImageLayout = ImageLayout.Stretch;
        btnCancel.BackgroundSize = 0;
        btnCancel.DisabledImage = null;
        btnCancel.EnabledImage = null;
        btnCancel.FillColor = Color.Transparent;
        btnCancel.FillColor2 = Color.Transparent;
        linerPanel1.SetHorizontalDock(btnCancel, LinerPanelHorizontalDock.Right);
        btnCancel.Location = new Point(159, 0);
        btnCancel.Name = "btnCancel";
        btnCancel.Size = new Size(113, 36);
        btnCancel.Style = ButtonStyle.Normal;
        btnCancel.TabIndex = 0;
        btnCancel.Text = "||キャンセル||";
        btnCancel.UseVisualStyleBackColor = true;
        linerPanel1.SetVerticalDock(btnCancel, LinerPanelVerticalDock.Fill);
        btnCancel.Click += new EventHandler(btnCancel_Click);
        // 
        // panel1
        // 
        panel1.Controls.Add(label1);
        panel1.Dock = DockStyle.Top;
        panel1.Location = new Point(0, 0);
        panel1.Name = "panel1";
        panel1.Size = new Size(1143, 79);
        panel1.TabIndex = 0;
        // 
        // label1
        // 
        label1.Dock = DockStyle.Fill;
        label1.Location = new Point(0, 0);
        label1.Name = "label1";
        label1.Size = new Size(1143, 79);
        label1.TabIndex = 0;
        label1.Text = "||送りと送りに対する比切削抵抗を選択してください。\r\n一覧に無い場合はキャンセルし手動で入力を行ってください||";
        label1.TextAlign = ContentAlignment.MiddleCenter;
        // 
        // linerPanel2
        // 
        linerPanel2.Controls.Add(numFeedRate);
        linerPanel2.Controls.Add(label2);
        linerPanel2.Dock = DockStyle.Top;
        linerPanel2.Header.FontSize = 0F;
        linerPanel2.Header.ForeColor = SystemColors.ControlText;
        linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
        linerPanel2.Header.Text = "";
        linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
        linerPanel2.Header.Visible = false;
        linerPanel2.Header.Width = 150;
        linerPanel2.Location = new Point(0, 79);
        linerPanel2.Name = "linerPanel2";
        linerPanel2.Padding = new Padding(3);
        linerPanel2.Size = new Size(1143, 35);
        linerPanel2.TabIndex = 1;
        linerPanel2.UnderlineColor = SystemColors.ControlDark;
        linerPanel2.UnderlineVisible = false;
        // 
        // numFeedRate
        // 
        linerPanel2.SetHorizontalDock(numFeedRate, LinerPanelHorizontalDock.Left);
        numFeedRate.Increment = new decimal(new int[] { 0, 0, 0, 0 });
        numFeedRate.Location = new Point(225, 6);
        numFeedRate.Name = "numFeedRate";
        numFeedRate.Size = new Size(128, 23);
        numFeedRate.TabIndex = 1;
        numFeedRate.Text = "0";
        numFeedRate.Value = new decimal(new int[] { 0, 0, 0, 0 });
        linerPanel2.SetVerticalDock(numFeedRate, LinerPanelVerticalDock.Center);
        numFeedRate.Validated += new EventHandler(ctrl_change);
        // 
        // label2
        // 
        linerPanel2.SetHorizontalDock(label2, LinerPanelHorizontalDock.Left);
        label2.Location = new Point(3, 3);
        label2.Name = "label2";
        label2.Size = new Size(222, 29);
        label2.TabIndex = 0;
        label2.Text = "||送り速度[mm/rev]||";
        label2.TextAlign = ContentAlignment.MiddleLeft;
        linerPanel2.SetVerticalDock(label2, LinerPanelVerticalDock.Fill);
        // 
        // dgv
        // 
        dgv.AllowUserToAddRows = false;
        dgv.AllowUserToDeleteRows = false;
        dgv.AllowUserToResizeColumns = false;
        dgv.AllowUserToResizeRows = false;
        dgv.BorderColor = SystemColors.ControlDarkDark;
        dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
        dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        dgv.ColumnHeadersVisible = false;
        dgv.Columns.AddRange(new DataGridViewColumn[] { clmWorkMaterials });
        dgv.Dock = DockStyle.Fill;
        dgv.DoubleBuffered = true;
        dgv.HideSelection = false;
        dgv.Location = new Point(0, 114);
        mouseOverCellStyle1.BackColor = Color.Empty;
        mouseOverCellStyle1.ColumnFrozenIgnore = false;
        mouseOverCellStyle1.ForeColor = Color.Empty;
        mouseOverCellStyle1.RowFrozenIgnore = false;
        mouseOverCellStyle1.SelectionBackColor = Color.Empty;
        mouseOverCellStyle1.SelectionForeColor = Color.Empty;
        mouseOverCellStyle1.Target = DataGridViewMouseOverCellStyleTarget.None;
        dgv.MouseOverCellStyle = mouseOverCellStyle1;
        dgv.Name = "dgv";
        dgv.ReadOnlyCellSkip = false;
        dgv.RowHeadersVisible = false;
        dgv.RowTemplate.Height = 25;
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
        dgv.Size = new Size(1143, 463);
        sortOption1.ValueEmptyIsLast = false;
        dgv.SortOption = sortOption1;
        dgv.TabIndex = 2;
        dgv.UseEditMenu = false;
        dgv.VisualStyle = DataGridViewVisualStyle.Standard;
        dgv.SelectionChanged += new EventHandler(dgv_SelectionChanged);
        // 
        // clmWorkMaterials
        // 
        clmWorkMaterials.HeaderText = "||材質||";
        clmWorkMaterials.Name = "clmWorkMaterials";
        // 
        // editor
        // 
        editor.ConfigToCtl += new EventHandler(editor_ConfigToCtl);
        editor.CtlToConfig += new EventHandler(editor_CtlToConfig);
        // 
        // linerPanel3
        // 
        linerPanel3.Controls.Add(label3);
        linerPanel3.Controls.Add(panel3);
        linerPanel3.Controls.Add(txtResult);
        linerPanel3.Dock = DockStyle.Bottom;
        linerPanel3.Header.FontSize = 0F;
        linerPanel3.Header.ForeColor = SystemColors.ControlText;
        linerPanel3.Header.Padding = new Padding(0, 0, 4, 0);
        linerPanel3.Header.Text = "";
        linerPanel3.Header.TextAlign = ContentAlignment.MiddleLeft;
        linerPanel3.Header.Visible = false;
        linerPanel3.Header.Width = 150;
        linerPanel3.Location = new Point(0, 577);
        linerPanel3.Name = "linerPanel3";
        linerPanel3.Padding = new Padding(3);
        linerPanel3.Size = new Size(1143, 35);
        linerPanel3.TabIndex = 3;
        linerPanel3.UnderlineColor = SystemColors.ControlDark;
        linerPanel3.UnderlineVisible = false;
        // 
        // label3
        // 
        label3.AutoSize = true;
        linerPanel3.SetHorizontalDock(label3, LinerPanelHorizontalDock.Right);
        label3.Location = new Point(826, 9);
        label3.Name = "label3";
        label3.Size = new Size(204, 16);
        label3.TabIndex = 0;
        label3.Text = "||比切削抵抗の計算結果[MPa]||";
        label3.TextAlign = ContentAlignment.MiddleLeft;
        linerPanel3.SetVerticalDock(label3, LinerPanelVerticalDock.Center);
        // 
        // panel3
        // 
        linerPanel3.SetHorizontalDock(panel3, LinerPanelHorizontalDock.Right);
        panel3.Location = new Point(1030, 3);
        panel3.Name = "panel3";
        panel3.Size = new Size(10, 29);
        panel3.TabIndex = 1;
        linerPanel3.SetVerticalDock(panel3, LinerPanelVerticalDock.Fill);
        // 
        // txtResult
        // 
        txtResult.BorderStyle = BorderStyle.FixedSingle;
        linerPanel3.SetHorizontalDock(txtResult, LinerPanelHorizontalDock.Right);
        txtResult.Location = new Point(1040, 6);
        txtResult.Name = "txtResult";
        txtResult.ReadOnly = true;
        txtResult.Size = new Size(100, 23);
        txtResult.TabIndex = 1;
        linerPanel3.SetVerticalDock(txtResult, LinerPanelVerticalDock.Center);
        // 
        // SelectSpCutForceForm
        // 
        AutoScaleMode = AutoScaleMode.None;
        ClientSize = new Size(1143, 660);
        Name = "SelectSpCutForceForm";
        Text = "||比切削抵抗選択||";
        Load += new EventHandler(SelectSpCutForceForm_Load);
        pnlMenu.ResumeLayout(false);
        pnlMain.ResumeLayout(false);
        linerPanel1.ResumeLayout(false);
        panel1.ResumeLayout(false);
        linerPanel2.ResumeLayout(false);
        linerPanel2.PerformLayout();
        ((ISupportInitialize)dgv).EndInit();
        linerPanel3.ResumeLayout(false);
        linerPanel3.PerformLayout();
        ResumeLayout(false);
    }
}
