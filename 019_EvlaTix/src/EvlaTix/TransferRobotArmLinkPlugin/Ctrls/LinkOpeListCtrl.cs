/*
 * A WinForms control for editing the operation list of an inter-machine link config. Each grid row
 * holds a read machine and signal, a wait time, and a write machine and signal. Init stores the
 * edit sequence, builds two header rows in the grid body and starts the editor. The editor's
 * ConfigToCtl, CtlToConfig and Validate events go through a Flow that binds the enable box, fills
 * rows from Config.OpeList and copies combo selections back into each row's tagged entry. Grid
 * events call editor.Update only when neither Initializing nor editor.Updating is set, which stops
 * refreshes from re-entering. Add and delete change Config.OpeList first and then redraw from it.
 */
namespace EvlaTix.TransferRobotArmLinkPlugin.Ctrls {
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.ViewerPluginBase;
    using GalleVio.SqlServerModel;

    internal class LinkOpeListCtrl : UserControl {
        /// <summary>
        /// Combo item wrapping an id string. As a record it compares by value, so a new CboStr
        /// built from a stored id equals the list item holding the same id.
        /// </summary>
        private record CboStr(string Value);

        private IContainer components = null;
        private KmDataGridView dgv;
        private LinerPanel pnlView;
        private Label lblEnable;
        private Panel panel1;
        private LinerPanel pnlEdit;
        private KmButton btnDel;
        private Panel panel3;
        private KmButton btnAdd;
        private BoolBox bolEnable;
        private Editor editor;
        private DataGridViewComboBoxColumn clmReadMc;
        private DataGridViewComboBoxColumn clmReadSig;
        private DataGridViewTextBoxColumn clmReadTrig;
        private DataGridViewTextBoxColumn clmPad1;
        private DataGridViewNumericColumn clmWaitTime;
        private DataGridViewTextBoxColumn clmPad2;
        private DataGridViewComboBoxColumn clmWriteMc;
        private DataGridViewComboBoxColumn clmWriteSig;
        private DataGridViewTextBoxColumn clmWriteVal;

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        private InterMcLinkConfigEditSeq? Seq { get; set; }

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        private InterMcLinkConfig Config => Seq!.InterMcLinkEdit;

        private bool _readOnly = false;
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public bool ReadOnly {
            get => this._readOnly;
            // Changing the mode only drops the selection and the current cell. Cell styles and
            // panel visibility follow only on the next editor update (see ConfigEnable and
            // ConfigDgvRows), for example through Redraw.
            set {
                if (value == this._readOnly) {
                    return;
                }
                this.dgv.ClearSelection();
                this.dgv.CurrentCell = null;
                this._readOnly = value;
            }
        }

        public LinkOpeListCtrl() {
            this.InitializeComponent();
            // In the designer, the resource-text and Gui setup is skipped.
            if (Program.IsDesignMode) {
                return;
            }
            Gui.Init(this);
            this.RefreshTabIndex();
            this.pnlView.Header.Text = ResStr(14);
            this.bolEnable.FalseText = ResStr(15);
            this.bolEnable.TrueText = ResStr(16);
            this.btnDel.Text = ResStr(17);
            this.btnAdd.Text = ResStr(18);
            this.dgv.CurrentCellDirtyStateChanged += (_, _) => {
                // ValueChangedイベントを発生させるためにComboBoxの選択
                // 変更即時コミット
                if (!this.dgv.IsCurrentCellDirty) {
                    return;
                }

                this.dgv.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            // EditOnEnter puts a cell into edit as soon as it becomes current, so one click opens
            // a combo.
            this.dgv.EditMode = DataGridViewEditMode.EditOnEnter;
        }

        public void Init(InterMcLinkConfigEditSeq seq) {
            // Initializing mutes the grid event handlers while the header rows and the first fill
            // raise events. The finally block clears it even if setup throws.
            try {
                this.Initializing = true;
                this.Seq = seq;
                this.DgvInit();
                // Starts the first fill of the controls from Config through the editor's events.
                this.editor.Update(false);
            } finally {
                this.Initializing = false;
            }
        }

        private bool Initializing { get; set; }

        /// <summary>
        /// The headers are ordinary rows 0 and 1 (the real column header is hidden), so RefreshRows
        /// is later given 2 so that data rows start below them. These rows get no operation tag,
        /// which lets the tag checks elsewhere skip them.
        /// </summary>
        private void DgvInit() {

            this.dgv.ColumnHeadersVisible = false;
            this.dgv.RowCount = 2;
            this.dgv.InitColumnHeader(2);

            this.dgv[this.clmReadMc, 0].SetSpan(3, 1);
            this.dgv[this.clmReadMc, 0].Value = ResStr(1);

            this.dgv[this.clmReadMc, 1].Value = ResStr(2);
            this.dgv[this.clmReadSig, 1].Value = ResStr(3);
            this.dgv[this.clmReadTrig, 1].Value = ResStr(4);
            this.dgv[this.clmPad1, 0].Value = ResStr(5);
            this.dgv[this.clmPad1, 0].SetSpan(3, 2);

            this.dgv[this.clmWriteMc, 0].SetSpan(3, 1);
            this.dgv[this.clmWriteMc, 0].Value = ResStr(6);

            this.dgv[this.clmWriteMc, 1].Value = ResStr(7);
            this.dgv[this.clmWriteSig, 1].Value = ResStr(8);
            this.dgv[this.clmWriteVal, 1].Value = ResStr(9);
        }

        /// <summary>
        /// A new EditorFlow is built on every access against the current Config, so it never holds
        /// a config from an earlier Init. The enable box, enable view and row fill are registered
        /// before the row read-back.
        /// </summary>
        private EditorFlow<InterMcLinkConfig> Flow {
            get {
                var ef = new EditorFlow<InterMcLinkConfig>(this.Config);
                ef.Add(this.bolEnable, x => x.Enable);
                ef.AddConfigToCtl(this.ConfigEnable);
                ef.AddConfigToCtl(this.ConfigDgvRows);
                ef.AddCtlToConfig(this.DgvRowsToConfig);
                return ef;
            }
        }

        /// <summary>
        /// Read-only mode shows the coloured label and hides the enable box and the add/delete
        /// panel. Edit mode does the reverse.
        /// </summary>
        private void ConfigEnable() {
            this.lblEnable.Visible = this.ReadOnly;
            this.bolEnable.Visible = !this.ReadOnly;
            this.pnlEdit.Visible = !this.ReadOnly;
            this.lblEnable.Text = this.Config.Enable ? ResStr(10) : ResStr(11);
            this.lblEnable.BackColor = this.Config.Enable ? InterMcLinkConfigForm.EnableColor : Color.Transparent;
        }

        /// <summary>
        /// Maps McId to display name. ToDictionary throws if AllTargetMcs has a repeated McId.
        /// </summary>
        private void ConfigDgvRows() {
            var dictInv = this.Seq!.AllTargetMcs.ToDictionary(x => x.McId, x => x.Name);
            CboStr SetItem(string x) => new(x);
            this.dgv.RefreshRows(this.Config.OpeList, 2, (row, item) => {
                row.DefaultCellStyle = null;
                // Items are rebuilt on every pass. The displayed text is looked up back in dictInv
                // by the item's id.
                row.Cell(this.clmReadMc).AsCombo().Items.Set(dictInv.Keys.ToList(SetItem), x => dictInv[x.Value]);
                this.SelectedItemOrClear(row.Cell(this.clmReadMc).AsCombo(), new CboStr(item.ReadMcId));
                this.SetCellStyle(row.Cell(this.clmReadMc), this.ReadOnly);

                // Read signals come from the RobotSignalIn direction of the machine the row
                // currently holds, so the list follows any change of read machine.
                var readSigDict = this.Config.GetSignals(item.ReadMcId, TransferRobotSigDirType.RobotSignalIn);
                row.Cell(this.clmReadSig).AsCombo().Items.Set(readSigDict.Keys.ToList(SetItem), x => CboItemName(readSigDict[x.Value].Name));
                this.SelectedItemOrClear(row.Cell(this.clmReadSig).AsCombo(), new CboStr(item.ReadSigId));
                this.SetCellStyle(row.Cell(this.clmReadSig), this.ReadOnly);

                row.Cell(this.clmPad1).AsText().Value = "➡";
                // Derived from the chosen signal and shown read-only. It is empty when no signal
                // id is set or the id is not in the current machine's signals.
                row.Cell(this.clmReadTrig).AsText().Value = readSigDict.ValueOrDefault(item.ReadSigId)?.ReadTrig.Name() ?? "";
                row.Cell(this.clmReadTrig).ReadOnly = true;
                row.Cell(this.clmPad2).AsText().Value = "➡";

                // The range is applied before the value, so the value is set within the entry's
                // own WaitTimeRange.
                row.Cell(this.clmWaitTime).AsNumeric().SetRange(item.WaitTimeRange);
                row.Cell(this.clmWaitTime).AsNumeric().Value = item.WaitTime;
                this.SetCellStyle(row.Cell(this.clmWaitTime), this.ReadOnly);

                row.Cell(this.clmWriteMc).AsCombo().Items.Set(dictInv.Keys.ToList(SetItem), x => dictInv[x.Value]);
                this.SelectedItemOrClear(row.Cell(this.clmWriteMc).AsCombo(), new CboStr(item.WriteMcId));
                this.SetCellStyle(row.Cell(this.clmWriteMc), this.ReadOnly);

                // Write signals come from the RobotSignalOut direction of the row's write machine.
                var writeSigDict = this.Config.GetSignals(item.WriteMcId, TransferRobotSigDirType.RobotSignalOut);
                row.Cell(this.clmWriteSig).AsCombo().Items.Set(writeSigDict.Keys.ToList(SetItem), x => CboItemName(writeSigDict[x.Value].Name));
                this.SelectedItemOrClear(row.Cell(this.clmWriteSig).AsCombo(), new CboStr(item.WriteSigId));
                this.SetCellStyle(row.Cell(this.clmWriteSig), this.ReadOnly);
                row.Cell(this.clmWriteVal).AsText().Value = writeSigDict.ValueOrDefault(item.WriteSigId)?.WriteVal.ToString() ?? "";
                row.Cell(this.clmWriteVal).ReadOnly = true;
            });
            // Delete is enabled only when the selected cell lies on a tagged data row. Cells in
            // the header rows give null.
            this.btnDel.Enabled = this.SelectedItem != null;
        }

        /// <summary>
        /// Writes into the tagged entry objects in place. A cleared combo stores "" and the wait
        /// time defaults to 0. The trigger and write-value columns are not written back, since they
        /// are derived.
        /// </summary>
        private void DgvRowsToConfig() {
            foreach (var row in this.dgv.Rows.ToList().Where(x => x.TagOrDefault<InterMcLinkOperationInfo>() != null).ToList()) {
                var item = row.TagOrDefault<InterMcLinkOperationInfo>();
                item.ReadMcId = row.Cell(this.clmReadMc).AsCombo().SelectedItem<CboStr>()?.Value ?? "";
                item.ReadSigId = row.Cell(this.clmReadSig).AsCombo().SelectedItem<CboStr>()?.Value ?? "";
                item.WaitTime = row.Cell(this.clmWaitTime).AsNumeric().GetValue<int>(0);
                item.WriteMcId = row.Cell(this.clmWriteMc).AsCombo().SelectedItem<CboStr>()?.Value ?? "";
                item.WriteSigId = row.Cell(this.clmWriteSig).AsCombo().SelectedItem<CboStr>()?.Value ?? "";
            }
        }

        /// <summary>
        /// Null or empty names show as a single space instead of empty text.
        /// </summary>
        private string CboItemName(string? name) => !name.IsNullOrEmpty() ? name : " ";

        /// <summary>
        /// An empty id clears the cell instead of selecting an item, so a new entry shows blank
        /// combos.
        /// </summary>
        private void SelectedItemOrClear(DataGridViewComboBoxCell cell, CboStr str) {
            if (str.Value.IsNullOrEmpty()) {
                cell.Value = null;
            } else {
                cell.SelectItem(str);
            }
        }

        private void ConfigToCtl(object sender, EventArgs e) => this.Flow.ConfigToCtl();

        private void CtlToConfig(object sender, EventArgs e) => this.Flow.CtlToConfig();

        private void CtlValidate(object sender, EventArgs e) => this.Config.Validate();

        /// <summary>
        /// Read-only cells take the grid's default colours and lose the drop-down button. Editable
        /// cells are black on white.
        /// </summary>
        private void SetCellStyle(DataGridViewCell cell, bool isReadOnly) {
            cell.Style.ForeColor = isReadOnly ? this.dgv.DefaultCellStyle.ForeColor : Color.Black;
            cell.Style.BackColor = isReadOnly ? this.dgv.DefaultCellStyle.BackColor : Color.White;
            cell.ReadOnly = isReadOnly;
            if (cell is DataGridViewComboBoxCell comboCell) {
                comboCell.DisplayStyle = isReadOnly ? DataGridViewComboBoxDisplayStyle.Nothing : DataGridViewComboBoxDisplayStyle.DropDownButton;
            }
        }

        private void ctl_Change(object sender, EventArgs e) => this.editor.Update();

        /// <summary>
        /// MultiSelect is off, so there is at most one selected cell. Its row's tag is the entry,
        /// or null for the header rows.
        /// </summary>
        private InterMcLinkOperationInfo? SelectedItem {
            get {
                var cell = this.dgv.SelectedCells.ToList().FirstOrDefault();
                if (cell == null) {
                    return null;
                }
                return this.dgv.Rows[cell.RowIndex].TagOrDefault<InterMcLinkOperationInfo>();
            }
        }

        /// <summary>
        /// The guards keep selection changes made during Init or an editor update from starting
        /// another update.
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e) {
            if (this.Initializing) {
                return;
            }
            if (this.editor.Updating) {
                return;
            }
            this.editor.Update();
        }

        /// <summary>
        /// Same guards as the selection handler. A validated cell edit pushes its value through the
        /// editor.
        /// </summary>
        private void dgv_CellValidated(object sender, DataGridViewCellEventArgs e) {
            if (this.Initializing) {
                return;
            }
            if (this.editor.Updating) {
                return;
            }
            this.editor.Update();
        }

        private void dgv_CellValueChanged(object sender, DataGridViewCellEventArgs e) {
            // An index of -1 means a header cell rather than a data cell, so it is ignored.
            if (e.RowIndex < 0 || e.ColumnIndex < 0) {
                return;
            }
            if (this.Initializing) {
                return;
            }
            if (this.editor.Updating) {
                return;
            }
            this.editor.Update();
        }

        /// <summary>
        /// The new blank entry is appended, so after the redraw it is the last row. The current
        /// cell moves to its first cell.
        /// </summary>
        private void btnAdd_Click(object sender, EventArgs e) {
            this.Config.OpeList.Add(new InterMcLinkOperationInfo());
            this.editor.Update(false);
            this.dgv.CurrentCell = this.dgv.Rows.ToList().LastOrDefault()?.Cells.ToList()!.FirstOrDefault();
        }

        /// <summary>
        /// Names for the confirmation text come from the selected entry's machine ids. An id with
        /// no match gives "".
        /// </summary>
        private void btnDel_Click(object sender, EventArgs e) {
            var srcName = this.Seq!.AllTargetMcs.FirstOrDefault(x => x.McId == this.SelectedItem!.ReadMcId)?.Name ?? "";
            var dstName = this.Seq!.AllTargetMcs.FirstOrDefault(x => x.McId == this.SelectedItem!.WriteMcId)?.Name ?? "";
            MsgBox.Show(ResStr(12).FormatStr(srcName, dstName), ResStr(13), MsgBoxButtons.OkCancel, MessageBoxIcon.Question)!.IfNotOkThenCancel();
            // The entry is removed by reference from OpeList, then the grid is redrawn from the
            // list.
            this.Config.OpeList.Remove(this.SelectedItem!);
            this.editor.Update(false);
        }

        /// <summary>
        /// Public way for the host form to refill the control from Config, for example after
        /// changing ReadOnly.
        /// </summary>
        public void Redraw() {
            this.editor.Update(false);
        }

        /// <summary>
        /// Text is fetched by this class's name and a number from the plugin's resource table.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(LinkOpeListCtrl), no);

        protected override void Dispose(bool disposing) {
            if (disposing && this.components != null) {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. The two top-docked panels stack above the fill-docked grid. The column
        /// order given to AddRange is the left-to-right cell order that the header spans and the
        /// row code rely on.
        /// </summary>
        private void InitializeComponent() {
            this.components = new Container();
            var resources = new ComponentResourceManager(typeof(LinkOpeListCtrl));
            var mouseOverCellStyle1 = new DataGridViewMouseOverCellStyle();
            var sortOption1 = new DataGridViewSortOption();
            var dataGridViewCellStyle1 = new DataGridViewCellStyle();
            var dataGridViewCellStyle2 = new DataGridViewCellStyle();
            var dataGridViewCellStyle3 = new DataGridViewCellStyle();
            var dataGridViewCellStyle4 = new DataGridViewCellStyle();
            this.pnlView = new LinerPanel();
            this.bolEnable = new BoolBox();
            this.lblEnable = new Label();
            this.panel1 = new Panel();
            this.pnlEdit = new LinerPanel();
            this.btnDel = new KmButton();
            this.panel3 = new Panel();
            this.btnAdd = new KmButton();
            this.editor = new Editor(this.components);
            this.dgv = new KmDataGridView();
            this.clmReadMc = new DataGridViewComboBoxColumn();
            this.clmReadSig = new DataGridViewComboBoxColumn();
            this.clmReadTrig = new DataGridViewTextBoxColumn();
            this.clmPad1 = new DataGridViewTextBoxColumn();
            this.clmWaitTime = new DataGridViewNumericColumn();
            this.clmPad2 = new DataGridViewTextBoxColumn();
            this.clmWriteMc = new DataGridViewComboBoxColumn();
            this.clmWriteSig = new DataGridViewComboBoxColumn();
            this.clmWriteVal = new DataGridViewTextBoxColumn();
            this.pnlView.SuspendLayout();
            this.pnlEdit.SuspendLayout();
            ((ISupportInitialize)this.dgv).BeginInit();
            this.SuspendLayout();
            //
            // pnlView
            //
            this.pnlView.Controls.Add(this.bolEnable);
            this.pnlView.Controls.Add(this.lblEnable);
            this.pnlView.Controls.Add(this.panel1);
            this.pnlView.Dock = DockStyle.Top;
            this.pnlView.Header.FontSize = 0F;
            this.pnlView.Header.ForeColor = SystemColors.ControlText;
            this.pnlView.Header.Padding = new Padding(0, 0, 4, 0);
            this.pnlView.Header.Text = "||連動||";
            this.pnlView.Header.TextAlign = ContentAlignment.MiddleCenter;
            this.pnlView.Header.Visible = true;
            this.pnlView.Header.Width = 100;
            this.pnlView.Location = new Point(3, 3);
            this.pnlView.Name = "pnlView";
            this.pnlView.Size = new Size(1000, 40);
            this.pnlView.TabIndex = 16;
            this.pnlView.UnderlineColor = SystemColors.ControlDark;
            this.pnlView.UnderlineVisible = false;
            //
            // bolEnable
            //
            this.bolEnable.FalseText = "||無効||";
            this.pnlView.SetHorizontalDock(this.bolEnable, LinerPanelHorizontalDock.Left);
            this.bolEnable.IsVertical = false;
            this.bolEnable.Location = new Point(210, 0);
            this.bolEnable.Name = "bolEnable";
            this.bolEnable.ReversArrange = false;
            this.bolEnable.Size = new Size(200, 40);
            this.bolEnable.Style = BoolBoxStyle.Normal;
            this.bolEnable.TabIndex = 21;
            this.bolEnable.TrueText = "||有効||";
            this.bolEnable.Value = false;
            this.pnlView.SetVerticalDock(this.bolEnable, LinerPanelVerticalDock.Fill);
            this.bolEnable.ValueChanged += new EventHandler(this.ctl_Change);
            //
            // lblEnable
            //
            this.lblEnable.BorderStyle = BorderStyle.FixedSingle;
            this.lblEnable.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.pnlView.SetHorizontalDock(this.lblEnable, LinerPanelHorizontalDock.Left);
            this.lblEnable.Location = new Point(110, 0);
            this.lblEnable.Name = "lblEnable";
            this.lblEnable.Size = new Size(100, 40);
            this.lblEnable.TabIndex = 8;
            this.lblEnable.Text = "***";
            this.lblEnable.TextAlign = ContentAlignment.MiddleCenter;
            this.pnlView.SetVerticalDock(this.lblEnable, LinerPanelVerticalDock.Fill);
            //
            // panel1
            //
            this.pnlView.SetHorizontalDock(this.panel1, LinerPanelHorizontalDock.Left);
            this.panel1.Location = new Point(100, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(10, 40);
            this.panel1.TabIndex = 12;
            this.pnlView.SetVerticalDock(this.panel1, LinerPanelVerticalDock.Fill);
            //
            // pnlEdit
            //
            this.pnlEdit.Controls.Add(this.btnDel);
            this.pnlEdit.Controls.Add(this.panel3);
            this.pnlEdit.Controls.Add(this.btnAdd);
            this.pnlEdit.Dock = DockStyle.Top;
            this.pnlEdit.Header.FontSize = 0F;
            this.pnlEdit.Header.ForeColor = SystemColors.ControlText;
            this.pnlEdit.Header.Padding = new Padding(0, 0, 4, 0);
            this.pnlEdit.Header.Text = "";
            this.pnlEdit.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.pnlEdit.Header.Visible = false;
            this.pnlEdit.Header.Width = 140;
            this.pnlEdit.Location = new Point(3, 43);
            this.pnlEdit.Name = "pnlEdit";
            this.pnlEdit.Size = new Size(1000, 40);
            this.pnlEdit.TabIndex = 17;
            this.pnlEdit.UnderlineColor = SystemColors.ControlDark;
            this.pnlEdit.UnderlineVisible = false;
            //
            // btnDel
            //
            this.btnDel.BackgroundImage = ((Image)(resources.GetObject("btnDel.BackgroundImage")));
            this.btnDel.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnDel.BackgroundSize = 0;
            this.btnDel.DisabledImage = null;
            this.btnDel.EnabledImage = null;
            this.btnDel.FillColor = Color.Transparent;
            this.btnDel.FillColor2 = Color.Transparent;
            this.pnlEdit.SetHorizontalDock(this.btnDel, LinerPanelHorizontalDock.Left);
            this.btnDel.Location = new Point(110, 5);
            this.btnDel.Name = "btnDel";
            this.btnDel.Size = new Size(100, 30);
            this.btnDel.Style = ButtonStyle.Normal;
            this.btnDel.TabIndex = 10;
            this.btnDel.Text = "||削除||";
            this.btnDel.UseVisualStyleBackColor = true;
            this.pnlEdit.SetVerticalDock(this.btnDel, LinerPanelVerticalDock.Center);
            this.btnDel.Click += new EventHandler(this.btnDel_Click);
            //
            // panel3
            //
            this.pnlEdit.SetHorizontalDock(this.panel3, LinerPanelHorizontalDock.Left);
            this.panel3.Location = new Point(100, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new Size(10, 40);
            this.panel3.TabIndex = 11;
            this.pnlEdit.SetVerticalDock(this.panel3, LinerPanelVerticalDock.Fill);
            //
            // btnAdd
            //
            this.btnAdd.BackgroundImage = ((Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = Color.Transparent;
            this.btnAdd.FillColor2 = Color.Transparent;
            this.pnlEdit.SetHorizontalDock(this.btnAdd, LinerPanelHorizontalDock.Left);
            this.btnAdd.Location = new Point(0, 5);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new Size(100, 30);
            this.btnAdd.Style = ButtonStyle.Normal;
            this.btnAdd.TabIndex = 6;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.UseVisualStyleBackColor = true;
            this.pnlEdit.SetVerticalDock(this.btnAdd, LinerPanelVerticalDock.Center);
            this.btnAdd.Click += new EventHandler(this.btnAdd_Click);
            //
            // editor
            //
            this.editor.ConfigToCtl += new EventHandler(this.ConfigToCtl);
            this.editor.CtlToConfig += new EventHandler(this.CtlToConfig);
            this.editor.Validate += new EventHandler(this.CtlValidate);
            //
            // dgv
            //
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = BorderStyle.None;
            this.dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new DataGridViewColumn[] {
                this.clmReadMc,
                this.clmReadSig,
                this.clmReadTrig,
                this.clmPad1,
                this.clmWaitTime,
                this.clmPad2,
                this.clmWriteMc,
                this.clmWriteSig,
                this.clmWriteVal});
            this.dgv.Dock = DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new Point(3, 83);
            mouseOverCellStyle1.BackColor = Color.Empty;
            mouseOverCellStyle1.ColumnFrozenIgnore = false;
            mouseOverCellStyle1.ForeColor = Color.Empty;
            mouseOverCellStyle1.RowFrozenIgnore = false;
            mouseOverCellStyle1.SelectionBackColor = Color.Empty;
            mouseOverCellStyle1.SelectionForeColor = Color.Empty;
            mouseOverCellStyle1.Target = DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = mouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.SelectionMode = DataGridViewSelectionMode.CellSelect;
            this.dgv.Size = new Size(1000, 604);
            sortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = sortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = DataGridViewVisualStyle.Edit;
            this.dgv.CellValidated += new DataGridViewCellEventHandler(this.dgv_CellValidated);
            this.dgv.CellValueChanged += new DataGridViewCellEventHandler(this.dgv_CellValueChanged);
            this.dgv.SelectionChanged += new EventHandler(this.dgv_SelectionChanged);
            //
            // clmReadMc
            //
            this.clmReadMc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            this.clmReadMc.HeaderText = "clmReadMc";
            this.clmReadMc.MinimumWidth = 10;
            this.clmReadMc.Name = "clmReadMc";
            this.clmReadMc.Resizable = DataGridViewTriState.False;
            //
            // clmReadSig
            //
            this.clmReadSig.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            this.clmReadSig.HeaderText = "clmReadSig";
            this.clmReadSig.MinimumWidth = 10;
            this.clmReadSig.Name = "clmReadSig";
            this.clmReadSig.Resizable = DataGridViewTriState.False;
            //
            // clmReadTrig
            //
            this.clmReadTrig.HeaderText = "clmReadTrigType";
            this.clmReadTrig.MinimumWidth = 120;
            this.clmReadTrig.Name = "clmReadTrig";
            this.clmReadTrig.Resizable = DataGridViewTriState.False;
            this.clmReadTrig.SortMode = DataGridViewColumnSortMode.NotSortable;
            this.clmReadTrig.Width = 120;
            //
            // clmPad1
            //
            dataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.clmPad1.DefaultCellStyle = dataGridViewCellStyle1;
            this.clmPad1.HeaderText = "clmPad1";
            this.clmPad1.MinimumWidth = 50;
            this.clmPad1.Name = "clmPad1";
            this.clmPad1.ReadOnly = true;
            this.clmPad1.Resizable = DataGridViewTriState.False;
            this.clmPad1.SortMode = DataGridViewColumnSortMode.NotSortable;
            this.clmPad1.Width = 50;
            //
            // clmWaitTime
            //
            dataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.clmWaitTime.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmWaitTime.HeaderText = "clmWaitTime";
            this.clmWaitTime.MinimumWidth = 50;
            this.clmWaitTime.Name = "clmWaitTime";
            this.clmWaitTime.Resizable = DataGridViewTriState.False;
            this.clmWaitTime.SortMode = DataGridViewColumnSortMode.NotSortable;
            //
            // clmPad2
            //
            dataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.clmPad2.DefaultCellStyle = dataGridViewCellStyle3;
            this.clmPad2.HeaderText = "clmPad2";
            this.clmPad2.MinimumWidth = 50;
            this.clmPad2.Name = "clmPad2";
            this.clmPad2.ReadOnly = true;
            this.clmPad2.Resizable = DataGridViewTriState.False;
            this.clmPad2.SortMode = DataGridViewColumnSortMode.NotSortable;
            this.clmPad2.Width = 50;
            //
            // clmWriteMc
            //
            this.clmWriteMc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            this.clmWriteMc.HeaderText = "clmWriteMc";
            this.clmWriteMc.MinimumWidth = 10;
            this.clmWriteMc.Name = "clmWriteMc";
            this.clmWriteMc.Resizable = DataGridViewTriState.False;
            //
            // clmWriteSig
            //
            this.clmWriteSig.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            this.clmWriteSig.HeaderText = "clmWriteSig";
            this.clmWriteSig.MinimumWidth = 10;
            this.clmWriteSig.Name = "clmWriteSig";
            this.clmWriteSig.Resizable = DataGridViewTriState.False;
            //
            // clmWriteVal
            //
            dataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleCenter;
            this.clmWriteVal.DefaultCellStyle = dataGridViewCellStyle4;
            this.clmWriteVal.HeaderText = "clmWriteVal";
            this.clmWriteVal.MinimumWidth = 100;
            this.clmWriteVal.Name = "clmWriteVal";
            this.clmWriteVal.Resizable = DataGridViewTriState.False;
            this.clmWriteVal.SortMode = DataGridViewColumnSortMode.NotSortable;
            //
            // LinkOpeListCtrl
            //
            this.AutoScaleMode = AutoScaleMode.None;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.pnlEdit);
            this.Controls.Add(this.pnlView);
            this.DoubleBuffered = true;
            this.Name = "LinkOpeListCtrl";
            this.Padding = new Padding(3);
            this.Size = new Size(1006, 690);
            this.pnlView.ResumeLayout(false);
            this.pnlView.PerformLayout();
            this.pnlEdit.ResumeLayout(false);
            ((ISupportInitialize)this.dgv).EndInit();
            this.ResumeLayout(false);
        }
    }
}
