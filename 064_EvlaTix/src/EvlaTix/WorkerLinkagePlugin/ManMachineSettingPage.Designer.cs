using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.WorkerLinkagePlugin {
  partial class ManMachineSettingPage {

    private IContainer components;
    private GraphCtrlList pnlGraph;
    private System.Windows.Forms.Panel pnlSetting;
    private System.Windows.Forms.Panel pnlWorkerDataComplement;
    private System.Windows.Forms.Panel pnlWorkUnitSetting;
    private LinerPanel linerPanel4;
    private LinerPanel linerPanel1;
    private Label label4;
    private BoolBox bolClosingTimeIsEnabled;
    private LinerPanel pnlClosingTime;
    private Label label6;
    private NumericBox numClosingTime;
    private Label label5;
    private KmSplitter splitterH;
    private KmSplitter kmSplitter1;
    private KmButton btnUpdateClosingTime;
    private System.Windows.Forms.Label lblPartsNo;
    private System.Windows.Forms.Panel panel1;
    private KmButton btnSelectPartsNo;
    private System.Windows.Forms.Panel panel2;
    private KmDataGridView dgvProgramName;
    private KmDataGridView dgvMc;
    private LinerPanel linerPanel3;
    private KmButton btnDown;
    private KmButton btnUp;
    private Editor editor;
    private DataGridViewTextBoxColumn clmComplete;
    private DataGridViewTextBoxColumn clmMc;
    private DataGridViewCheckBoxExColumn clmUse;
    private DataGridViewTextBoxColumn clmProgramName;
    private Caption caption1;
    private Caption caption2;

    /// <summary> 
    /// 使用中のリソースをすべてクリーンアップします。
    /// </summary>
    /// <param name="disposing">マネージド リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
    protected override void Dispose(bool disposing) {
      if(disposing && (components != null)) {
        components.Dispose();
      }
      base.Dispose(disposing);
    }

    #region コンポーネント デザイナーで生成されたコード

    /// <summary> 
    /// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
    /// コード エディターで変更しないでください。
    /// </summary>
    private void InitializeComponent() {
      this.components = new System.ComponentModel.Container();
      Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
      Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
      Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
      Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
      System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ManMachineSettingPage));
      this.pnlSetting = new System.Windows.Forms.Panel();
      this.pnlWorkUnitSetting = new System.Windows.Forms.Panel();
      this.dgvProgramName = new EvlaTix.KMLib.Controls.KmDataGridView();
      this.clmUse = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
      this.clmProgramName = new System.Windows.Forms.DataGridViewTextBoxColumn();
      this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
      this.btnDown = new EvlaTix.KMLib.Controls.KmButton();
      this.btnUp = new EvlaTix.KMLib.Controls.KmButton();
      this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
      this.lblPartsNo = new System.Windows.Forms.Label();
      this.panel2 = new System.Windows.Forms.Panel();
      this.btnSelectPartsNo = new EvlaTix.KMLib.Controls.KmButton();
      this.dgvMc = new EvlaTix.KMLib.Controls.KmDataGridView();
      this.clmComplete = new System.Windows.Forms.DataGridViewTextBoxColumn();
      this.clmMc = new System.Windows.Forms.DataGridViewTextBoxColumn();
      this.caption1 = new Ralvero.Common.UI.Caption();
      this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
      this.pnlWorkerDataComplement = new System.Windows.Forms.Panel();
      this.pnlClosingTime = new Ralvero.Common.UI.LinerPanel();
      this.btnUpdateClosingTime = new EvlaTix.KMLib.Controls.KmButton();
      this.panel1 = new System.Windows.Forms.Panel();
      this.label6 = new System.Windows.Forms.Label();
      this.numClosingTime = new Ralvero.Common.UI.NumericBox();
      this.label5 = new System.Windows.Forms.Label();
      this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
      this.bolClosingTimeIsEnabled = new Ralvero.Common.UI.BoolBox();
      this.label4 = new System.Windows.Forms.Label();
      this.caption2 = new Ralvero.Common.UI.Caption();
      this.splitterH = new EvlaTix.KMLib.Controls.KmSplitter();
      this.editor = new Ralvero.Common.UI.Editor(this.components);
      this.pnlGraph = new EvlaTix.WorkerLinkagePlugin.GraphCtrlList();
      this.pnlMain.SuspendLayout();
      this.pnlSetting.SuspendLayout();
      this.pnlWorkUnitSetting.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.dgvProgramName)).BeginInit();
      this.linerPanel3.SuspendLayout();
      this.linerPanel4.SuspendLayout();
      ((System.ComponentModel.ISupportInitialize)(this.dgvMc)).BeginInit();
      this.pnlWorkerDataComplement.SuspendLayout();
      this.pnlClosingTime.SuspendLayout();
      this.linerPanel1.SuspendLayout();
      this.SuspendLayout();
      // 
      // pnlMain
      // 
      this.pnlMain.Controls.Add(this.pnlGraph);
      this.pnlMain.Controls.Add(this.splitterH);
      this.pnlMain.Controls.Add(this.pnlSetting);
      this.pnlMain.Size = new System.Drawing.Size(1300, 800);
      this.pnlMain.TabIndex = 1;
      // 
      // pnlSetting
      // 
      this.pnlSetting.Controls.Add(this.pnlWorkUnitSetting);
      this.pnlSetting.Controls.Add(this.kmSplitter1);
      this.pnlSetting.Controls.Add(this.pnlWorkerDataComplement);
      this.pnlSetting.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.pnlSetting.Location = new System.Drawing.Point(0, 500);
      this.pnlSetting.Name = "pnlSetting";
      this.pnlSetting.Size = new System.Drawing.Size(1300, 300);
      this.pnlSetting.TabIndex = 0;
      // 
      // pnlWorkUnitSetting
      // 
      this.pnlWorkUnitSetting.Controls.Add(this.dgvProgramName);
      this.pnlWorkUnitSetting.Controls.Add(this.linerPanel3);
      this.pnlWorkUnitSetting.Controls.Add(this.linerPanel4);
      this.pnlWorkUnitSetting.Controls.Add(this.dgvMc);
      this.pnlWorkUnitSetting.Controls.Add(this.caption1);
      this.pnlWorkUnitSetting.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pnlWorkUnitSetting.Location = new System.Drawing.Point(0, 0);
      this.pnlWorkUnitSetting.Name = "pnlWorkUnitSetting";
      this.pnlWorkUnitSetting.Size = new System.Drawing.Size(924, 300);
      this.pnlWorkUnitSetting.TabIndex = 1;
      // 
      // dgvProgramName
      // 
      this.dgvProgramName.AllowUserToAddRows = false;
      this.dgvProgramName.AllowUserToDeleteRows = false;
      this.dgvProgramName.AllowUserToResizeColumns = false;
      this.dgvProgramName.AllowUserToResizeRows = false;
      this.dgvProgramName.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
      this.dgvProgramName.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
      this.dgvProgramName.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
      this.dgvProgramName.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmUse,
            this.clmProgramName});
      this.dgvProgramName.Dock = System.Windows.Forms.DockStyle.Fill;
      this.dgvProgramName.DoubleBuffered = true;
      this.dgvProgramName.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.dgvProgramName.HideSelection = false;
      this.dgvProgramName.Location = new System.Drawing.Point(245, 110);
      dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
      dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
      dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.All;
      this.dgvProgramName.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
      this.dgvProgramName.MultiSelect = false;
      this.dgvProgramName.Name = "dgvProgramName";
      this.dgvProgramName.ReadOnlyCellSkip = false;
      this.dgvProgramName.RowHeadersVisible = false;
      this.dgvProgramName.RowTemplate.Height = 120;
      this.dgvProgramName.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
      this.dgvProgramName.ShowCellErrors = false;
      this.dgvProgramName.ShowEditingIcon = false;
      this.dgvProgramName.ShowRowErrors = false;
      this.dgvProgramName.Size = new System.Drawing.Size(679, 190);
      dataGridViewSortOption1.ValueEmptyIsLast = false;
      this.dgvProgramName.SortOption = dataGridViewSortOption1;
      this.dgvProgramName.TabIndex = 17;
      this.dgvProgramName.UseEditMenu = false;
      this.dgvProgramName.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
      this.dgvProgramName.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvProgramName_CellValueChanged);
      this.dgvProgramName.SelectionChanged += new System.EventHandler(this.dgvProgramName_SelectionChanged);
      // 
      // clmUse
      // 
      this.clmUse.HeaderText = "||含む||";
      this.clmUse.MinimumWidth = 80;
      this.clmUse.Name = "clmUse";
      this.clmUse.Resizable = System.Windows.Forms.DataGridViewTriState.True;
      this.clmUse.Width = 80;
      // 
      // clmProgramName
      // 
      this.clmProgramName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
      this.clmProgramName.HeaderText = "||プログラムNo：工程名||";
      this.clmProgramName.MinimumWidth = 50;
      this.clmProgramName.Name = "clmProgramName";
      this.clmProgramName.ReadOnly = true;
      this.clmProgramName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
      // 
      // linerPanel3
      // 
      this.linerPanel3.Controls.Add(this.btnDown);
      this.linerPanel3.Controls.Add(this.btnUp);
      this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel3.Header.FontSize = 0F;
      this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel3.Header.Text = "";
      this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel3.Header.Visible = false;
      this.linerPanel3.Header.Width = 150;
      this.linerPanel3.Location = new System.Drawing.Point(245, 79);
      this.linerPanel3.Name = "linerPanel3";
      this.linerPanel3.Padding = new System.Windows.Forms.Padding(3);
      this.linerPanel3.Size = new System.Drawing.Size(679, 31);
      this.linerPanel3.TabIndex = 19;
      this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel3.UnderlineVisible = false;
      // 
      // btnDown
      // 
      this.btnDown.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDown.BackgroundImage")));
      this.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnDown.BackgroundSize = 0;
      this.btnDown.DisabledImage = null;
      this.btnDown.EnabledImage = null;
      this.btnDown.FillColor = System.Drawing.Color.Transparent;
      this.btnDown.FillColor2 = System.Drawing.Color.Transparent;
      this.btnDown.FlatAppearance.BorderSize = 0;
      this.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.linerPanel3.SetHorizontalDock(this.btnDown, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.btnDown.Image = global::EvlaTix.WorkerLinkagePlugin.Properties.Resources.down32;
      this.btnDown.Location = new System.Drawing.Point(39, 3);
      this.btnDown.Name = "btnDown";
      this.btnDown.Size = new System.Drawing.Size(36, 25);
      this.btnDown.Style = Ralvero.Common.UI.ButtonStyle.Default;
      this.btnDown.TabIndex = 0;
      this.btnDown.UseVisualStyleBackColor = true;
      this.linerPanel3.SetVerticalDock(this.btnDown, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.btnDown.Click += new System.EventHandler(this.btnDown_Click);
      // 
      // btnUp
      // 
      this.btnUp.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUp.BackgroundImage")));
      this.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnUp.BackgroundSize = 0;
      this.btnUp.DisabledImage = null;
      this.btnUp.EnabledImage = null;
      this.btnUp.FillColor = System.Drawing.Color.Transparent;
      this.btnUp.FillColor2 = System.Drawing.Color.Transparent;
      this.btnUp.FlatAppearance.BorderSize = 0;
      this.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.linerPanel3.SetHorizontalDock(this.btnUp, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.btnUp.Image = ((System.Drawing.Image)(resources.GetObject("btnUp.Image")));
      this.btnUp.Location = new System.Drawing.Point(3, 3);
      this.btnUp.Name = "btnUp";
      this.btnUp.Size = new System.Drawing.Size(36, 25);
      this.btnUp.Style = Ralvero.Common.UI.ButtonStyle.Default;
      this.btnUp.TabIndex = 1;
      this.btnUp.UseVisualStyleBackColor = true;
      this.linerPanel3.SetVerticalDock(this.btnUp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.btnUp.Click += new System.EventHandler(this.btnUp_Click);
      // 
      // linerPanel4
      // 
      this.linerPanel4.Controls.Add(this.lblPartsNo);
      this.linerPanel4.Controls.Add(this.panel2);
      this.linerPanel4.Controls.Add(this.btnSelectPartsNo);
      this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel4.Header.FontSize = 0F;
      this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel4.Header.Text = "";
      this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel4.Header.Visible = false;
      this.linerPanel4.Header.Width = 150;
      this.linerPanel4.Location = new System.Drawing.Point(245, 34);
      this.linerPanel4.Name = "linerPanel4";
      this.linerPanel4.Padding = new System.Windows.Forms.Padding(3);
      this.linerPanel4.Size = new System.Drawing.Size(679, 45);
      this.linerPanel4.TabIndex = 6;
      this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel4.UnderlineVisible = false;
      // 
      // lblPartsNo
      // 
      this.lblPartsNo.AutoSize = true;
      this.linerPanel4.SetHorizontalDock(this.lblPartsNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.lblPartsNo.Location = new System.Drawing.Point(117, 14);
      this.lblPartsNo.Name = "lblPartsNo";
      this.lblPartsNo.Size = new System.Drawing.Size(145, 16);
      this.lblPartsNo.TabIndex = 1;
      this.lblPartsNo.Text = "||選択されていません||";
      this.linerPanel4.SetVerticalDock(this.lblPartsNo, Ralvero.Common.UI.LinerPanelVerticalDock.None);
      // 
      // panel2
      // 
      this.linerPanel4.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.panel2.Location = new System.Drawing.Point(109, 3);
      this.panel2.Name = "panel2";
      this.panel2.Size = new System.Drawing.Size(8, 39);
      this.panel2.TabIndex = 6;
      this.linerPanel4.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      // 
      // btnSelectPartsNo
      // 
      this.btnSelectPartsNo.AutoSize = true;
      this.btnSelectPartsNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectPartsNo.BackgroundImage")));
      this.btnSelectPartsNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnSelectPartsNo.BackgroundSize = 0;
      this.btnSelectPartsNo.DisabledImage = null;
      this.btnSelectPartsNo.EnabledImage = null;
      this.btnSelectPartsNo.FillColor = System.Drawing.Color.Transparent;
      this.btnSelectPartsNo.FillColor2 = System.Drawing.Color.Transparent;
      this.linerPanel4.SetHorizontalDock(this.btnSelectPartsNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.btnSelectPartsNo.Location = new System.Drawing.Point(3, 3);
      this.btnSelectPartsNo.Name = "btnSelectPartsNo";
      this.btnSelectPartsNo.Size = new System.Drawing.Size(106, 39);
      this.btnSelectPartsNo.Style = Ralvero.Common.UI.ButtonStyle.Default;
      this.btnSelectPartsNo.TabIndex = 5;
      this.btnSelectPartsNo.Text = "||品番選択||";
      this.btnSelectPartsNo.UseVisualStyleBackColor = true;
      this.linerPanel4.SetVerticalDock(this.btnSelectPartsNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.btnSelectPartsNo.Click += new System.EventHandler(this.btnSelectPartsNo_Click);
      // 
      // dgvMc
      // 
      this.dgvMc.AllowUserToAddRows = false;
      this.dgvMc.AllowUserToDeleteRows = false;
      this.dgvMc.AllowUserToResizeColumns = false;
      this.dgvMc.AllowUserToResizeRows = false;
      this.dgvMc.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
      this.dgvMc.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
      this.dgvMc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
      this.dgvMc.ColumnHeadersVisible = false;
      this.dgvMc.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmComplete,
            this.clmMc});
      this.dgvMc.Dock = System.Windows.Forms.DockStyle.Left;
      this.dgvMc.DoubleBuffered = true;
      this.dgvMc.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
      this.dgvMc.HideSelection = false;
      this.dgvMc.Location = new System.Drawing.Point(0, 34);
      dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
      dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
      dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
      dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.All;
      this.dgvMc.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
      this.dgvMc.MultiSelect = false;
      this.dgvMc.Name = "dgvMc";
      this.dgvMc.ReadOnlyCellSkip = false;
      this.dgvMc.RowHeadersVisible = false;
      this.dgvMc.RowTemplate.Height = 120;
      this.dgvMc.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
      this.dgvMc.ShowCellErrors = false;
      this.dgvMc.ShowEditingIcon = false;
      this.dgvMc.ShowRowErrors = false;
      this.dgvMc.Size = new System.Drawing.Size(245, 266);
      dataGridViewSortOption2.ValueEmptyIsLast = false;
      this.dgvMc.SortOption = dataGridViewSortOption2;
      this.dgvMc.TabIndex = 18;
      this.dgvMc.UseEditMenu = false;
      this.dgvMc.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
      this.dgvMc.SelectionChanged += new System.EventHandler(this.dgvMc_SelectionChanged);
      // 
      // clmComplete
      // 
      dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
      this.clmComplete.DefaultCellStyle = dataGridViewCellStyle4;
      this.clmComplete.HeaderText = "Complete";
      this.clmComplete.MinimumWidth = 40;
      this.clmComplete.Name = "clmComplete";
      this.clmComplete.ReadOnly = true;
      this.clmComplete.Resizable = System.Windows.Forms.DataGridViewTriState.False;
      this.clmComplete.Width = 40;
      // 
      // clmMc
      // 
      this.clmMc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
      this.clmMc.HeaderText = "Mc";
      this.clmMc.MinimumWidth = 50;
      this.clmMc.Name = "clmMc";
      this.clmMc.ReadOnly = true;
      this.clmMc.Resizable = System.Windows.Forms.DataGridViewTriState.False;
      // 
      // caption1
      // 
      this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption1.Location = new System.Drawing.Point(0, 0);
      this.caption1.Name = "caption1";
      this.caption1.Size = new System.Drawing.Size(924, 34);
      this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Default;
      this.caption1.TabIndex = 20;
      this.caption1.TabStop = false;
      this.caption1.Text = "||作業単位設定||";
      // 
      // kmSplitter1
      // 
      this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
      this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
      this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
      this.kmSplitter1.CanExpand = true;
      this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Right;
      this.kmSplitter1.Location = new System.Drawing.Point(924, 0);
      this.kmSplitter1.MinSize = 0;
      this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
      this.kmSplitter1.Name = "kmSplitter1";
      this.kmSplitter1.Size = new System.Drawing.Size(10, 300);
      this.kmSplitter1.TabIndex = 22;
      this.kmSplitter1.TabStop = false;
      // 
      // pnlWorkerDataComplement
      // 
      this.pnlWorkerDataComplement.Controls.Add(this.pnlClosingTime);
      this.pnlWorkerDataComplement.Controls.Add(this.linerPanel1);
      this.pnlWorkerDataComplement.Controls.Add(this.caption2);
      this.pnlWorkerDataComplement.Dock = System.Windows.Forms.DockStyle.Right;
      this.pnlWorkerDataComplement.Location = new System.Drawing.Point(934, 0);
      this.pnlWorkerDataComplement.Name = "pnlWorkerDataComplement";
      this.pnlWorkerDataComplement.Size = new System.Drawing.Size(366, 300);
      this.pnlWorkerDataComplement.TabIndex = 2;
      // 
      // pnlClosingTime
      // 
      this.pnlClosingTime.Controls.Add(this.btnUpdateClosingTime);
      this.pnlClosingTime.Controls.Add(this.panel1);
      this.pnlClosingTime.Controls.Add(this.label6);
      this.pnlClosingTime.Controls.Add(this.numClosingTime);
      this.pnlClosingTime.Controls.Add(this.label5);
      this.pnlClosingTime.Dock = System.Windows.Forms.DockStyle.Top;
      this.pnlClosingTime.Header.FontSize = 0F;
      this.pnlClosingTime.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.pnlClosingTime.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.pnlClosingTime.Header.Text = "";
      this.pnlClosingTime.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.pnlClosingTime.Header.Visible = false;
      this.pnlClosingTime.Header.Width = 150;
      this.pnlClosingTime.Location = new System.Drawing.Point(0, 74);
      this.pnlClosingTime.Name = "pnlClosingTime";
      this.pnlClosingTime.Padding = new System.Windows.Forms.Padding(3);
      this.pnlClosingTime.Size = new System.Drawing.Size(366, 40);
      this.pnlClosingTime.TabIndex = 8;
      this.pnlClosingTime.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.pnlClosingTime.UnderlineVisible = false;
      // 
      // btnUpdateClosingTime
      // 
      this.btnUpdateClosingTime.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUpdateClosingTime.BackgroundImage")));
      this.btnUpdateClosingTime.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
      this.btnUpdateClosingTime.BackgroundSize = 0;
      this.btnUpdateClosingTime.DisabledImage = null;
      this.btnUpdateClosingTime.EnabledImage = null;
      this.btnUpdateClosingTime.FillColor = System.Drawing.Color.Transparent;
      this.btnUpdateClosingTime.FillColor2 = System.Drawing.Color.Transparent;
      this.pnlClosingTime.SetHorizontalDock(this.btnUpdateClosingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.btnUpdateClosingTime.Location = new System.Drawing.Point(180, 3);
      this.btnUpdateClosingTime.Name = "btnUpdateClosingTime";
      this.btnUpdateClosingTime.Size = new System.Drawing.Size(77, 34);
      this.btnUpdateClosingTime.Style = Ralvero.Common.UI.ButtonStyle.Default;
      this.btnUpdateClosingTime.TabIndex = 4;
      this.btnUpdateClosingTime.Text = "||更新||";
      this.btnUpdateClosingTime.UseVisualStyleBackColor = true;
      this.pnlClosingTime.SetVerticalDock(this.btnUpdateClosingTime, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.btnUpdateClosingTime.Click += new System.EventHandler(this.btnUpdateClosingTime_Click);
      // 
      // panel1
      // 
      this.pnlClosingTime.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.panel1.Location = new System.Drawing.Point(164, 3);
      this.panel1.Name = "panel1";
      this.panel1.Size = new System.Drawing.Size(16, 34);
      this.panel1.TabIndex = 5;
      this.pnlClosingTime.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      // 
      // label6
      // 
      this.label6.AutoSize = true;
      this.pnlClosingTime.SetHorizontalDock(this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.label6.Location = new System.Drawing.Point(140, 12);
      this.label6.Name = "label6";
      this.label6.Size = new System.Drawing.Size(24, 16);
      this.label6.TabIndex = 3;
      this.label6.Text = "[s]";
      this.pnlClosingTime.SetVerticalDock(this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.None);
      // 
      // numClosingTime
      // 
      this.pnlClosingTime.SetHorizontalDock(this.numClosingTime, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.numClosingTime.Increment = new decimal(new int[] {
            0,
            0,
            0,
            0});
      this.numClosingTime.Location = new System.Drawing.Point(90, 9);
      this.numClosingTime.Name = "numClosingTime";
      this.numClosingTime.Size = new System.Drawing.Size(50, 23);
      this.numClosingTime.TabIndex = 2;
      this.numClosingTime.Text = "60";
      this.numClosingTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
      this.numClosingTime.Value = new decimal(new int[] {
            60,
            0,
            0,
            0});
      this.pnlClosingTime.SetVerticalDock(this.numClosingTime, Ralvero.Common.UI.LinerPanelVerticalDock.None);
      this.numClosingTime.Validated += new System.EventHandler(this.graphCtrl_Changed);
      // 
      // label5
      // 
      this.label5.AutoSize = true;
      this.pnlClosingTime.SetHorizontalDock(this.label5, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.label5.Location = new System.Drawing.Point(3, 12);
      this.label5.Name = "label5";
      this.label5.Size = new System.Drawing.Size(87, 16);
      this.label5.TabIndex = 1;
      this.label5.Text = "||補完時間||";
      this.pnlClosingTime.SetVerticalDock(this.label5, Ralvero.Common.UI.LinerPanelVerticalDock.None);
      // 
      // linerPanel1
      // 
      this.linerPanel1.Controls.Add(this.bolClosingTimeIsEnabled);
      this.linerPanel1.Controls.Add(this.label4);
      this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
      this.linerPanel1.Header.FontSize = 0F;
      this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
      this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
      this.linerPanel1.Header.Text = "";
      this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
      this.linerPanel1.Header.Visible = false;
      this.linerPanel1.Header.Width = 150;
      this.linerPanel1.Location = new System.Drawing.Point(0, 34);
      this.linerPanel1.Name = "linerPanel1";
      this.linerPanel1.Padding = new System.Windows.Forms.Padding(3);
      this.linerPanel1.Size = new System.Drawing.Size(366, 40);
      this.linerPanel1.TabIndex = 7;
      this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
      this.linerPanel1.UnderlineVisible = false;
      // 
      // bolClosingTimeIsEnabled
      // 
      this.bolClosingTimeIsEnabled.FalseText = "||しない||";
      this.linerPanel1.SetHorizontalDock(this.bolClosingTimeIsEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.bolClosingTimeIsEnabled.IsVertical = false;
      this.bolClosingTimeIsEnabled.Location = new System.Drawing.Point(58, 3);
      this.bolClosingTimeIsEnabled.Margin = new System.Windows.Forms.Padding(0);
      this.bolClosingTimeIsEnabled.Name = "bolClosingTimeIsEnabled";
      this.bolClosingTimeIsEnabled.ReversArrange = false;
      this.bolClosingTimeIsEnabled.Size = new System.Drawing.Size(173, 34);
      this.bolClosingTimeIsEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.Default;
      this.bolClosingTimeIsEnabled.TabIndex = 7;
      this.bolClosingTimeIsEnabled.TrueText = "||する||";
      this.bolClosingTimeIsEnabled.Value = false;
      this.linerPanel1.SetVerticalDock(this.bolClosingTimeIsEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
      this.bolClosingTimeIsEnabled.ValueChanged += new System.EventHandler(this.graphCtrl_Changed);
      // 
      // label4
      // 
      this.label4.AutoSize = true;
      this.linerPanel1.SetHorizontalDock(this.label4, Ralvero.Common.UI.LinerPanelHorizontalDock.Absolute);
      this.label4.Location = new System.Drawing.Point(3, 12);
      this.label4.Name = "label4";
      this.label4.Size = new System.Drawing.Size(55, 16);
      this.label4.TabIndex = 1;
      this.label4.Text = "||補完||";
      this.linerPanel1.SetVerticalDock(this.label4, Ralvero.Common.UI.LinerPanelVerticalDock.None);
      // 
      // caption2
      // 
      this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
      this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
      this.caption2.Location = new System.Drawing.Point(0, 0);
      this.caption2.Name = "caption2";
      this.caption2.Size = new System.Drawing.Size(366, 34);
      this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Default;
      this.caption2.TabIndex = 9;
      this.caption2.TabStop = false;
      this.caption2.Text = "||作業者連携データ補完設定||";
      // 
      // splitterH
      // 
      this.splitterH.BackColor = System.Drawing.Color.Transparent;
      this.splitterH.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("splitterH.BackgroundImage")));
      this.splitterH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
      this.splitterH.CanExpand = true;
      this.splitterH.Dock = System.Windows.Forms.DockStyle.Bottom;
      this.splitterH.Location = new System.Drawing.Point(0, 490);
      this.splitterH.MinSize = 0;
      this.splitterH.MouseOverBackColor = System.Drawing.Color.Empty;
      this.splitterH.Name = "splitterH";
      this.splitterH.Size = new System.Drawing.Size(1300, 10);
      this.splitterH.TabIndex = 21;
      this.splitterH.TabStop = false;
      // 
      // editor
      // 
      this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
      this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
      this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
      // 
      // pnlGraph
      // 
      this.pnlGraph.AutoScroll = true;
      this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Fill;
      this.pnlGraph.Location = new System.Drawing.Point(0, 0);
      this.pnlGraph.Name = "pnlGraph";
      this.pnlGraph.ShowPrgNo = true;
      this.pnlGraph.Size = new System.Drawing.Size(1300, 490);
      this.pnlGraph.TabIndex = 1;
      // 
      // ManMachineSettingPage
      // 
      this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
      this.Name = "ManMachineSettingPage";
      this.Size = new System.Drawing.Size(1400, 800);
      this.Load += new System.EventHandler(this.ManMachineSettingPage_Load);
      this.VisibleChanged += new System.EventHandler(this.ManMachineSettingPage_VisibleChanged);
      this.pnlMain.ResumeLayout(false);
      this.pnlSetting.ResumeLayout(false);
      this.pnlWorkUnitSetting.ResumeLayout(false);
      ((System.ComponentModel.ISupportInitialize)(this.dgvProgramName)).EndInit();
      this.linerPanel3.ResumeLayout(false);
      this.linerPanel4.ResumeLayout(false);
      this.linerPanel4.PerformLayout();
      ((System.ComponentModel.ISupportInitialize)(this.dgvMc)).EndInit();
      this.pnlWorkerDataComplement.ResumeLayout(false);
      this.pnlClosingTime.ResumeLayout(false);
      this.pnlClosingTime.PerformLayout();
      this.linerPanel1.ResumeLayout(false);
      this.linerPanel1.PerformLayout();
      this.ResumeLayout(false);

    }

    #endregion

  }

}
