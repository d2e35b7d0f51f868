/*
 * A page in a navigation flow where the user picks a machine and one of its processes, then moves
 * on to a 3D alarm view. Its state lives in the shared Seq object: the machine picker replaces
 * Seq.McInfo and refreshes Seq.ProcessList, and DrawProcessList fills the grid from that list.
 * GoForward copies the grid's selected row into Seq.TargetProcessInfo. It then runs the alarm
 * search and hands the same Seq to the next page.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Resources;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.OperationForecasts;


namespace EvlaTix.KMV.AlarmHistory3Ds {
public class Alarm3dMcSelect : KmNavigationPage {

    private IContainer components;
    private Label lblDetail;

    private LinerPanel linerPanel1;
    private Panel panel1;
    private LinerPanel linerPanel5;
    private Panel panel3;
    private Caption caption2;
    protected LinerPanel lpMcSelect;
    private KmButton btnSelectMc;
    private Label lblMcInfo;
    private Caption caption1;
    private KmDataGridView dgv;
    private Editor editor;
    private DataGridViewTextBoxColumn clmProcessInfo;

    /// <summary>
    /// Must be set before the page is shown or clicked, since every handler dereferences it without
    /// a null check.
    /// </summary>
    public Alarm3dSeq Seq {
        get;
        set;
    }

    public Alarm3dMcSelect() {
        InitializeComponent();
        // In the designer, setup stops here, so the Gui setup and resource texts below are
        // skipped.
        if (Program.IsDesignMode) return;
        Gui.Init(this);
        ControlMixIn.ChangeFont(this);
        lblDetail.Text = ResStr(6);
        clmProcessInfo.HeaderText = ResStr(7);
        caption2.Text = ResStr(8);
        btnSelectMc.Text = ResStr(9);
        caption1.Text = ResStr(10);
        // Its host offers no Next button: a process row's double click goes on to the 3D page
        dgv.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) GoForward(); };
        // The grid's first showing makes its first row current: the list is drawn again after it, keeping the chosen process current
        dgv.HandleCreated += (s, e) => BeginInvoke(new Action(DrawProcessList));
    }

    public Alarm3DPageType PageType {
        get {
            return Alarm3DPageType.McSelect;
        }
    }

    public override bool CanUsePrevButton {
        get {
            return false;
        }
    }

    private void btnSelectMc_Click(object sender, System.EventArgs e) {

        // The picker opens on the current machine; a null result leaves the machine and process
        // list as they were.
        MachineInfo mc = MachineInfoMixIn.SelectItem(Seq.GetSelectMcs(), this, Seq.McInfo, false, null);
        if (mc == null) return;

        Seq.McInfo = mc;
        // The list is rebuilt for the new machine before the grid is redrawn, so no row shows a
        // process from the old machine.
        Seq.RefreshProcessList();

        editor.Update(false);
        Draw();
    }

    protected override void DrawInner() {
        // A null McInfo casts to null, so the label shows an empty string.
        lblMcInfo.Text = ((MachineInfoKey)Seq.McInfo)?.ToDisplayString() ?? "";
    }

    private void editor_ConfigToCtl(object sender, EventArgs e) {
        DrawProcessList();
        Draw();
    }

    private void DrawProcessList() {

        // Joins only the non-empty fields, e.g. PartsNum "A1", empty ProcessName, PrgName "P9"
        // gives "A1 , P9".
        string GetProcessInfoStr(PipeProcessInfo processInfo) {
            List<string> ss = new List<string>();

            if (processInfo.PartsNum.IsNullOrEmpty().Not()) {
                ss.Add(processInfo.PartsNum);
            }
            if (processInfo.ProcessName.IsNullOrEmpty().Not()) {
                ss.Add(processInfo.ProcessName);
            }
            if (processInfo.PrgName.IsNullOrEmpty().Not()) {
                ss.Add(processInfo.PrgName);
            }
            return ss.JoinStr(" , ");
        }

        // Each row's Tag keeps its PipeProcessInfo for UpdateTargetProcessInfo to read back. If
        // several rows match the target, the last one ends up current.
        dgv.RowCount = Seq.ProcessList.Count;
        for (int i = 0; i < Seq.ProcessList.Count; i++) {
            PipeProcessInfo processInfo = Seq.ProcessList[i];
            string str = GetProcessInfoStr(processInfo);
            dgv.Rows[i].Cells[clmProcessInfo.Index].Value = str;
            dgv.Rows[i].Tag = processInfo;
            if (Seq.TargetProcessInfo != null && Seq.TargetProcessInfo.EqualsProcessInfoForModel(processInfo)) {
                dgv.CurrentCell = dgv.Rows[i].Cells[clmProcessInfo.Index];
                dgv.Rows[i].Selected = true;
            }
        }
    }

    private void editor_CtlToConfig(object sender, EventArgs e) {
    }

    public override void GoForward() {

        try {
            UpdateTargetProcessInfo();
            // A missing machine or process row stops here with a message, before any search runs.
            if (Seq.McInfo == null || Seq.TargetProcessInfo == null) {
                MsgBox.Show(ResStr(1));
                return;
            }

            Skin.Progress(ResStr(2), () => {
                Seq.Search3dTargetAlarms();
            });
            // Over the limit, the user is only warned and navigation still goes ahead.
            if (Seq.AlarmsFor3DMaxCount > Seq.AlarmDataLimit) {
                MsgBox.Show(ResStr(3).FormatStr(Seq.AlarmDataLimit, Seq.AlarmDataLimit));
            }
            Skin.Progress(ResStr(4), () => {
                // The next page gets the same Seq, so the machine, process and search results
                // carry over.
                NavigationFrame.Navigate(new Alarm3DView {
                    Seq = Seq
                });
            });
        } catch (Exception ex) {
            // A failure in the search or navigation is recorded and shown, and the user stays on
            // this page.
            Program.SetErr(ex);
            Program.ShowErrMsgBox(ResStr(5).FormatStr(ex.Message), MsgBoxButtons.OK);
        }
    }

    private void UpdateTargetProcessInfo() {
        // Cleared first, so no selection or a row without a PipeProcessInfo tag leaves it null,
        // which GoForward rejects.
        Seq.TargetProcessInfo = null;
        if (dgv.SelectedRows.Count == 0) return;

        PipeProcessInfo processInfo = dgv.SelectedRows[0].TagOrDefault<PipeProcessInfo>();
        if (processInfo == null) return;

        Seq.TargetProcessInfo = processInfo;
    }

    private void Alarm3dMcSelect_Load(object sender, EventArgs e) {
        editor.Update(false);
    }

    private static string ResStr(int no) {
        // Texts are looked up by this class's name and a number, and they replace the designer
        // texts set in InitializeComponent.
        return Program.ResStr.Get(nameof(Alarm3dMcSelect), no);
    }

    protected override void Dispose(bool disposing) {
        if (disposing && (components != null)) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent() {
        this.components = new System.ComponentModel.Container();
        Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
        Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Alarm3dMcSelect));
        this.lblDetail = new System.Windows.Forms.Label();
        this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
        this.panel1 = new System.Windows.Forms.Panel();
        this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
        this.panel3 = new System.Windows.Forms.Panel();
        this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
        this.clmProcessInfo = new System.Windows.Forms.DataGridViewTextBoxColumn();
        this.caption2 = new Ralvero.Common.UI.Caption();
        this.lpMcSelect = new Ralvero.Common.UI.LinerPanel();
        this.btnSelectMc = new EvlaTix.KMLib.Controls.KmButton();
        this.lblMcInfo = new System.Windows.Forms.Label();
        this.caption1 = new Ralvero.Common.UI.Caption();
        this.editor = new Ralvero.Common.UI.Editor(this.components);
        this.pnlMain.SuspendLayout();
        this.linerPanel1.SuspendLayout();
        this.panel1.SuspendLayout();
        this.linerPanel5.SuspendLayout();
        this.panel3.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
        this.lpMcSelect.SuspendLayout();
        this.SuspendLayout();
        // 
        // pnlMain
        // 
        this.pnlMain.Controls.Add(this.linerPanel1);
        this.pnlMain.Controls.Add(this.lblDetail);
        this.pnlMain.Size = new System.Drawing.Size(970, 757);
        this.pnlMain.TabIndex = 1;
        // 
        // lblDetail
        // 
        this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
        this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.lblDetail.Location = new System.Drawing.Point(0, 0);
        this.lblDetail.Name = "lblDetail";
        this.lblDetail.Size = new System.Drawing.Size(970, 67);
        this.lblDetail.TabIndex = 4;
        this.lblDetail.Text = "||3D表示対象の設備、工程を選択してください\r\n一覧の設備、工程情報は表示していたアラーム履歴を元にしています||";
        this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
        // 
        // linerPanel1
        // 
        this.linerPanel1.Controls.Add(this.panel1);
        this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
        this.linerPanel1.Header.FontSize = 0F;
        this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        this.linerPanel1.Header.Text = "";
        this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.linerPanel1.Header.Visible = false;
        this.linerPanel1.Header.Width = 150;
        this.linerPanel1.Location = new System.Drawing.Point(0, 67);
        this.linerPanel1.Name = "linerPanel1";
        this.linerPanel1.Size = new System.Drawing.Size(970, 690);
        this.linerPanel1.TabIndex = 5;
        this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanel1.UnderlineVisible = false;
        // 
        // panel1
        // 
        this.panel1.Controls.Add(this.linerPanel5);
        this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
        this.panel1.Location = new System.Drawing.Point(0, 0);
        this.panel1.MinimumSize = new System.Drawing.Size(850, 0);
        this.panel1.Name = "panel1";
        this.panel1.Size = new System.Drawing.Size(970, 690);
        this.panel1.TabIndex = 0;
        this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // linerPanel5
        // 
        this.linerPanel5.AutoSize = true;
        this.linerPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.linerPanel5.Controls.Add(this.panel3);
        this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
        this.linerPanel5.Header.FontSize = 0F;
        this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        this.linerPanel5.Header.Text = "";
        this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.linerPanel5.Header.Visible = false;
        this.linerPanel5.Header.Width = 150;
        this.linerPanel5.Location = new System.Drawing.Point(0, 0);
        this.linerPanel5.Name = "linerPanel5";
        this.linerPanel5.Size = new System.Drawing.Size(970, 700);
        this.linerPanel5.TabIndex = 7;
        this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.linerPanel5.UnderlineVisible = false;
        // 
        // panel3
        // 
        this.panel3.AutoSize = true;
        this.panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
        this.panel3.Controls.Add(this.dgv);
        this.panel3.Controls.Add(this.caption2);
        this.panel3.Controls.Add(this.lpMcSelect);
        this.panel3.Controls.Add(this.caption1);
        this.linerPanel5.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
        this.panel3.Location = new System.Drawing.Point(60, 0);
        this.panel3.MaximumSize = new System.Drawing.Size(850, 0);
        this.panel3.MinimumSize = new System.Drawing.Size(850, 0);
        this.panel3.Name = "panel3";
        this.panel3.Size = new System.Drawing.Size(850, 700);
        this.panel3.TabIndex = 1;
        this.linerPanel5.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // dgv
        // 
        this.dgv.AllowUserToAddRows = false;
        this.dgv.AllowUserToDeleteRows = false;
        this.dgv.AllowUserToResizeColumns = false;
        this.dgv.AllowUserToResizeRows = false;
        this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
        this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
        this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
        this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmProcessInfo});
        this.dgv.Dock = System.Windows.Forms.DockStyle.Top;
        this.dgv.DoubleBuffered = true;
        this.dgv.HideSelection = false;
        this.dgv.Location = new System.Drawing.Point(0, 141);
        dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
        dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
        dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
        dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
        this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
        this.dgv.MultiSelect = false;
        this.dgv.Name = "dgv";
        this.dgv.ReadOnlyCellSkip = false;
        this.dgv.RowHeadersVisible = false;
        this.dgv.RowTemplate.Height = 25;
        this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
        this.dgv.Size = new System.Drawing.Size(850, 556);
        dataGridViewSortOption2.ValueEmptyIsLast = false;
        this.dgv.SortOption = dataGridViewSortOption2;
        this.dgv.TabIndex = 2;
        this.dgv.UseEditMenu = false;
        this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Office2016White;
        // 
        // clmProcessInfo
        // 
        this.clmProcessInfo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
        this.clmProcessInfo.HeaderText = "||工程情報||";
        this.clmProcessInfo.Name = "clmProcessInfo";
        this.clmProcessInfo.ReadOnly = true;
        this.clmProcessInfo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
        this.clmProcessInfo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
        // 
        // caption2
        // 
        this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
        this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
        this.caption2.Location = new System.Drawing.Point(0, 111);
        this.caption2.Name = "caption2";
        this.caption2.Size = new System.Drawing.Size(850, 30);
        this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Default1;
        this.caption2.TabIndex = 3;
        this.caption2.TabStop = false;
        this.caption2.Text = "||対象工程||";
        // 
        // lpMcSelect
        // 
        this.lpMcSelect.Controls.Add(this.btnSelectMc);
        this.lpMcSelect.Controls.Add(this.lblMcInfo);
        this.lpMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
        this.lpMcSelect.Header.FontSize = 0F;
        this.lpMcSelect.Header.ForeColor = System.Drawing.SystemColors.ControlText;
        this.lpMcSelect.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
        this.lpMcSelect.Header.Text = "";
        this.lpMcSelect.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.lpMcSelect.Header.Visible = false;
        this.lpMcSelect.Header.Width = 150;
        this.lpMcSelect.Location = new System.Drawing.Point(0, 30);
        this.lpMcSelect.Name = "lpMcSelect";
        this.lpMcSelect.Padding = new System.Windows.Forms.Padding(5, 3, 0, 3);
        this.lpMcSelect.Size = new System.Drawing.Size(850, 81);
        this.lpMcSelect.TabIndex = 2;
        this.lpMcSelect.UnderlineColor = System.Drawing.SystemColors.ControlDark;
        this.lpMcSelect.UnderlineVisible = false;
        // 
        // btnSelectMc
        // 
        this.btnSelectMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMc.BackgroundImage")));
        this.btnSelectMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
        this.btnSelectMc.BackgroundSize = Ralvero.Common.UI.BackgroundSize.Full;
        this.btnSelectMc.DisabledImage = null;
        this.btnSelectMc.EnabledImage = null;
        this.btnSelectMc.FillColor = System.Drawing.Color.Transparent;
        this.btnSelectMc.FillColor2 = System.Drawing.Color.Transparent;
        this.lpMcSelect.SetHorizontalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
        this.btnSelectMc.Location = new System.Drawing.Point(698, 18);
        this.btnSelectMc.Name = "btnSelectMc";
        this.btnSelectMc.Size = new System.Drawing.Size(152, 45);
        this.btnSelectMc.Style = Ralvero.Common.UI.ButtonStyle.Default1;
        this.btnSelectMc.TabIndex = 1;
        this.btnSelectMc.Text = "||設備選択||";
        this.btnSelectMc.UseVisualStyleBackColor = true;
        this.lpMcSelect.SetVerticalDock(this.btnSelectMc, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
        this.btnSelectMc.Click += new System.EventHandler(this.btnSelectMc_Click);
        // 
        // lblMcInfo
        // 
        this.lblMcInfo.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
        this.lpMcSelect.SetHorizontalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
        this.lblMcInfo.Location = new System.Drawing.Point(5, 3);
        this.lblMcInfo.Name = "lblMcInfo";
        this.lblMcInfo.Size = new System.Drawing.Size(693, 75);
        this.lblMcInfo.TabIndex = 0;
        this.lblMcInfo.Text = "***";
        this.lblMcInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
        this.lpMcSelect.SetVerticalDock(this.lblMcInfo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
        // 
        // caption1
        // 
        this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
        this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
        this.caption1.Location = new System.Drawing.Point(0, 0);
        this.caption1.Name = "caption1";
        this.caption1.Size = new System.Drawing.Size(850, 30);
        this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Default1;
        this.caption1.TabIndex = 1;
        this.caption1.TabStop = false;
        this.caption1.Text = "||対象設備||";
        // 
        // editor
        // 
        this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
        this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
        // 
        // Alarm3dMcSelect
        // 
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
        this.Name = "Alarm3dMcSelect";
        this.Size = new System.Drawing.Size(1070, 757);
        this.Load += new System.EventHandler(this.Alarm3dMcSelect_Load);
        this.pnlMain.ResumeLayout(false);
        this.linerPanel1.ResumeLayout(false);
        this.panel1.ResumeLayout(false);
        this.panel1.PerformLayout();
        this.linerPanel5.ResumeLayout(false);
        this.linerPanel5.PerformLayout();
        this.panel3.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
        this.lpMcSelect.ResumeLayout(false);
        this.ResumeLayout(false);

    }
}

}
