/*
 * Shows a dialog that lists tool consulting records in a grid, filtered by the search conditions
 * kept in Seq, and lets the user pick one, delete one, clear the conditions or reload. On Load the
 * search control is bound to the same Seq, then RefreshItemsAsync disables the search pane,
 * empties the grid and hands RefreshItems to Skin.Async. RefreshItems refetches and filters
 * through Seq, refills Items and calls Draw. Draw marshals to the UI thread, rebuilds the rows,
 * recomputes SelectedItem and enables Delete and OK only while an item is selected. The caller
 * reads SelectedItem after the dialog closes with OK.
 */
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
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.ToolConsultingPlugin.Guis;
using EvlaTix.ToolConsultingPlugin.Properties;
using GalleVio;

namespace EvlaTix.ToolConsultingPlugin
{
    public class ConsultingSelectForm : KmDialogBase
    {
        private IContainer components;
        private KmButton btnDelete;
        private KmButton btnOk;
        private KmButton btnCancel;
        private KmDataGridView dgv;
        private DataGridViewTextBoxColumn clmUpdateDate;
        private DataGridViewTextBoxColumn clmState;
        private DataGridViewTextBoxColumn clmMcName;
        private DataGridViewTextBoxColumn clmClientCompanyName;
        private DataGridViewTextBoxColumn clmClientUserName;
        private DataGridViewTextBoxColumn clmMakerCompanyName;
        private DataGridViewTextBoxColumn clmMakerUserName;
        private Panel pnlSearchPane;
        private Panel pnlConfigBorder;
        private Label lblConfigTitle;
        protected Panel pnlConfigTool;
        private LinerPanel linerPanel6;
        private KmButton btnReset;
        private LinerPanel linerPanel5;
        private Panel panel11;
        private Panel panel31;
        private Panel panel4;
        private LinerPanel linerPanel1;
        private PrimaryButton btnUpdate;
        private Panel pnlBottomBorder;
        private SearchConditionCtl ctlSearchCond;

        /// <summary>
        /// Backing list for the grid rows. It is emptied before each reload, so the grid shows no
        /// rows while loading, and it is refilled only by RefreshItems.
        /// </summary>
        private List<ToolConsultingInfo> Items { get; } = new List<ToolConsultingInfo>();

        /// <summary>
        /// Holds both the search conditions and the fetched records. Because ctlSearchCond is given
        /// this same object, clearing its conditions and redrawing the control keeps the control
        /// and the next query in step.
        /// </summary>
        private ConsultingSearchSeq Seq { get; set; } = new ConsultingSearchSeq();

        /// <summary>
        /// Follows the grid's selected row and is null when no row is selected. The caller uses it
        /// as the chosen record after DialogResult.OK.
        /// </summary>
        public ToolConsultingInfo SelectedItem { get; set; }

        public ConsultingSelectForm()
        {
            InitializeComponent();

            // Under the designer, the runtime styling and resource text below are skipped.
            if (App.IsDesignMode) return;

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            // Localized strings replace the designer's placeholder texts, indexed by number for
            // this form.
            btnDelete.Text = ResStr(3);
            btnCancel.Text = ResStr(4);
            clmUpdateDate.HeaderText = ResStr(5);
            clmState.HeaderText = ResStr(6);
            clmMcName.HeaderText = ResStr(7);
            clmClientCompanyName.HeaderText = ResStr(8);
            clmClientUserName.HeaderText = ResStr(9);
            clmMakerCompanyName.HeaderText = ResStr(10);
            clmMakerUserName.HeaderText = ResStr(11);
            Text = ResStr(12);

            btnReset.Text = ResStr(15);
            btnUpdate.Text = ResStr(16);
            lblConfigTitle.Text = ResStr(17);

            pnlSearchPane.BackColor = Gui.LittleLightBackColor;
            pnlBottomBorder.BackColor = Gui.AccentColor;
            pnlConfigBorder.BackColor = Gui.AccentColor;
        }

        private void ConsultingSelectForm_Load(object sender, EventArgs e)
        {
            // Binding must happen before the first refresh so the query uses the conditions the
            // control edits.
            ctlSearchCond.Init(Seq);

            RefreshItemsAsync();
        }

        private void btnDelete_Click(object sender, EventArgs e)
        {
            // Records for which ShareMcIs is true are refused with message 13 before any
            // confirmation is asked.
            if (ConsultingSeq.ShareMcIs(SelectedItem))
            {
                MsgBox.Show(ResStr(13), App.Name);
                return;
            }

            // Any answer other than OK aborts the delete.
            if (MsgBoxButtonsMixIn.IsNotOk(MsgBox.Show(ResStr(1), App.Name, MsgBoxButtons.OKCancel))) return;

            App.Service.DeleteToolConsultingInfo(SelectedItem.Id);

            // Calls RefreshItems directly, without first disabling the search pane or clearing the
            // list as RefreshItemsAsync does.
            RefreshItems();
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.OK;
            Close();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }

        private void RefreshItemsAsync()
        {
            // Locks the conditions during the load; the last step of RefreshItems re-enables the
            // pane.
            pnlSearchPane.Enabled = false;
            Items.Clear();
            Draw();

            Skin.Async(RefreshItems);
        }

        private void RefreshItems()
        {
            Skin.Progress(ResStr(2), () =>
            {
                Seq.RefreshConsultingInfos();

                var items = Seq.GetFilterdItems();
                Items.Initialize(items);

                Draw();
            });

            // Marshalled because RefreshItems may run through Skin.Async rather than on the UI
            // thread.
            this.BeginInvokeIfRequired(() =>
            {
                pnlSearchPane.Enabled = true;
            });
        }

        private void Draw()
        {
            this.BeginInvokeIfRequired(() =>
            {
                dgv.RefreshRows(Items, (row, item) =>
                {
                    row.Cell(clmUpdateDate).Value = item.UpdateDate.ToYYMMDD_HHMMSS();
                    row.Cell(clmState).Value = item.State.Name();
                    // The machine text uses " - " as its separator.
                    row.Cell(clmMcName).Value = item.Mc.McStr(" - ");
                    row.Cell(clmClientCompanyName).Value = item.Mc.Company;
                    row.Cell(clmClientUserName).Value = item.Client.UserName;
                    row.Cell(clmMakerCompanyName).Value = item.Maker.Company;
                    row.Cell(clmMakerUserName).Value = item.Maker.UserName;
                });

                // Rebuilding the rows can drop the old selection, so SelectedItem is read again
                // before the buttons are enabled from it.
                RefreshSelectedItem();

                btnDelete.Enabled = (SelectedItem != null);
                btnOk.Enabled = (SelectedItem != null);
            });
        }

        private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // A double-click acts as OK. PerformClick raises Click only when the button can be
            // selected, so a disabled OK ignores the double-click.
            btnOk.PerformClick();
        }

        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            RefreshSelectedItem();
        }

        private void RefreshSelectedItem()
        {
            // MultiSelect is off, so at most one row is selected. The result is null when no row
            // is selected or the row's tag is not a ToolConsultingInfo.
            SelectedItem = dgv.SelectedRows.ToList().FirstOrDefault()?.TagOrDefault<ToolConsultingInfo>();
        }

        private void btnReset_Click(object sender, EventArgs e)
        {
            // Cancel keeps the conditions. On OK only the condition control is redrawn, and the
            // list keeps its rows until Update is pressed.
            if (MsgBoxButtonsMixIn.IsCancel(MsgBox.Show(ResStr(14), App.Name, MsgBoxButtons.OKCancel))) return;

            Seq.ClearCondition();
            ctlSearchCond.Draw();
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            RefreshItemsAsync();
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ConsultingSelectForm), no);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            // Mono's grid clears its selection when it is disposed, raising SelectionChanged: the chosen item stays for the caller
            dgv.SelectionChanged -= dgv_SelectionChanged;
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(ConsultingSelectForm));
            var mouseOverCellStyle = new DataGridViewMouseOverCellStyle();
            var sortOption = new DataGridViewSortOption();
            btnDelete = new KmButton();
            btnOk = new KmButton();
            btnCancel = new KmButton();
            dgv = new KmDataGridView();
            clmUpdateDate = new DataGridViewTextBoxColumn();
            clmState = new DataGridViewTextBoxColumn();
            clmMcName = new DataGridViewTextBoxColumn();
            clmClientCompanyName = new DataGridViewTextBoxColumn();
            clmClientUserName = new DataGridViewTextBoxColumn();
            clmMakerCompanyName = new DataGridViewTextBoxColumn();
            clmMakerUserName = new DataGridViewTextBoxColumn();
            pnlSearchPane = new Panel();
            ctlSearchCond = new SearchConditionCtl();
            pnlConfigTool = new Panel();
            linerPanel6 = new LinerPanel();
            btnReset = new KmButton();
            linerPanel5 = new LinerPanel();
            panel11 = new Panel();
            panel31 = new Panel();
            panel4 = new Panel();
            linerPanel1 = new LinerPanel();
            btnUpdate = new PrimaryButton();
            lblConfigTitle = new Label();
            pnlConfigBorder = new Panel();
            pnlBottomBorder = new Panel();
            pnlMenu.SuspendLayout();
            pnlMain.SuspendLayout();
            ((ISupportInitialize)dgv).BeginInit();
            pnlSearchPane.SuspendLayout();
            pnlConfigTool.SuspendLayout();
            linerPanel6.SuspendLayout();
            linerPanel5.SuspendLayout();
            linerPanel1.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMenu
            // 
            pnlMenu.Controls.Add(btnOk);
            pnlMenu.Controls.Add(btnCancel);
            pnlMenu.Controls.Add(btnDelete);
            pnlMenu.Location = new Point(0, 621);
            pnlMenu.Size = new Size(1084, 40);
            pnlMenu.Visible = false;
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(dgv);
            pnlMain.Controls.Add(pnlBottomBorder);
            pnlMain.Controls.Add(pnlSearchPane);
            pnlMain.Size = new Size(1084, 613);
            // 
            // btnDelete
            // 
            btnDelete.BackgroundImage = (Image)resources.GetObject("btnDelete.BackgroundImage");
            btnDelete.BackgroundImageLayout = ImageLayout.Stretch;
            btnDelete.BackgroundSize = 0;
            btnDelete.DisabledImage = null;
            btnDelete.Dock = DockStyle.Left;
            btnDelete.EnabledImage = null;
            btnDelete.FillColor = Color.Transparent;
            btnDelete.FillColor2 = Color.Transparent;
            btnDelete.Image = Properties.Resources.Delete20;
            btnDelete.ImageAlign = ContentAlignment.MiddleRight;
            btnDelete.Location = new Point(2, 2);
            btnDelete.Name = "btnDelete";
            btnDelete.Size = new Size(160, 36);
            btnDelete.Style = ButtonStyle.Normal;
            btnDelete.TabIndex = 5;
            btnDelete.Text = "||削除||";
            btnDelete.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnDelete.UseVisualStyleBackColor = true;
            btnDelete.Click += new EventHandler(btnDelete_Click);
            // 
            // btnOk
            // 
            btnOk.BackgroundImage = (Image)resources.GetObject("btnOk.BackgroundImage");
            btnOk.BackgroundImageLayout = ImageLayout.Stretch;
            btnOk.BackgroundSize = 0;
            btnOk.DisabledImage = null;
            btnOk.Dock = DockStyle.Right;
            btnOk.EnabledImage = null;
            btnOk.FillColor = Color.Transparent;
            btnOk.FillColor2 = Color.Transparent;
            btnOk.Image = Properties.Resources.Ok20;
            btnOk.ImageAlign = ContentAlignment.MiddleRight;
            btnOk.Location = new Point(762, 2);
            btnOk.Name = "btnOk";
            btnOk.Size = new Size(160, 36);
            btnOk.Style = ButtonStyle.Normal;
            btnOk.TabIndex = 7;
            btnOk.Text = "OK";
            btnOk.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnOk.UseVisualStyleBackColor = true;
            btnOk.Click += new EventHandler(btnOk_Click);
            // 
            // btnCancel
            // 
            btnCancel.BackgroundImage = (Image)resources.GetObject("btnCancel.BackgroundImage");
            btnCancel.BackgroundImageLayout = ImageLayout.Stretch;
            btnCancel.BackgroundSize = 0;
            btnCancel.DisabledImage = null;
            btnCancel.Dock = DockStyle.Right;
            btnCancel.EnabledImage = null;
            btnCancel.FillColor = Color.Transparent;
            btnCancel.FillColor2 = Color.Transparent;
            btnCancel.Image = Properties.Resources.Cancel20;
            btnCancel.ImageAlign = ContentAlignment.MiddleRight;
            btnCancel.Location = new Point(922, 2);
            btnCancel.Name = "btnCancel";
            btnCancel.Size = new Size(160, 36);
            btnCancel.Style = ButtonStyle.Normal;
            btnCancel.TabIndex = 6;
            btnCancel.Text = "||キャンセル||";
            btnCancel.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnCancel.UseVisualStyleBackColor = true;
            btnCancel.Click += new EventHandler(btnCancel_Click);
            // 
            // dgv
            // 
            dgv.AllowUserToAddRows = false;
            dgv.AllowUserToDeleteRows = false;
            dgv.AllowUserToResizeColumns = false;
            dgv.AllowUserToResizeRows = false;
            dgv.BorderColor = SystemColors.ControlDarkDark;
            dgv.BorderStyle = BorderStyle.None;
            dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgv.Columns.AddRange(new DataGridViewColumn[] {
                clmUpdateDate,
                clmState,
                clmMcName,
                clmClientCompanyName,
                clmClientUserName,
                clmMakerCompanyName,
                clmMakerUserName});
            dgv.Dock = DockStyle.Fill;
            dgv.DoubleBuffered = true;
            dgv.HideSelection = false;
            dgv.Location = new Point(275, 0);
            mouseOverCellStyle.BackColor = Color.Empty;
            mouseOverCellStyle.ColumnFrozenIgnore = false;
            mouseOverCellStyle.ForeColor = Color.Empty;
            mouseOverCellStyle.RowFrozenIgnore = false;
            mouseOverCellStyle.SelectionBackColor = Color.Empty;
            mouseOverCellStyle.SelectionForeColor = Color.Empty;
            mouseOverCellStyle.Target = DataGridViewMouseOverCellStyleTarget.Row;
            dgv.MouseOverCellStyle = mouseOverCellStyle;
            dgv.MultiSelect = false;
            dgv.Name = "dgv";
            dgv.ReadOnlyCellSkip = false;
            dgv.RowHeadersVisible = false;
            dgv.RowTemplate.Height = 30;
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            dgv.ShowCellErrors = false;
            dgv.ShowEditingIcon = false;
            dgv.ShowRowErrors = false;
            dgv.Size = new Size(809, 611);
            sortOption.ValueEmptyIsLast = false;
            dgv.SortOption = sortOption;
            dgv.TabIndex = 3;
            dgv.UseEditMenu = false;
            dgv.VisualStyle = DataGridViewVisualStyle.Simple;
            dgv.CellDoubleClick += new DataGridViewCellEventHandler(dgv_CellDoubleClick);
            dgv.SelectionChanged += new EventHandler(dgv_SelectionChanged);
            // 
            // clmUpdateDate
            // 
            clmUpdateDate.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            clmUpdateDate.HeaderText = "||更新日時||";
            clmUpdateDate.MinimumWidth = 150;
            clmUpdateDate.Name = "clmUpdateDate";
            clmUpdateDate.ReadOnly = true;
            clmUpdateDate.Width = 150;
            // 
            // clmState
            // 
            clmState.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            clmState.HeaderText = "||状態||";
            clmState.MinimumWidth = 100;
            clmState.Name = "clmState";
            clmState.ReadOnly = true;
            // 
            // clmMcName
            // 
            clmMcName.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            clmMcName.HeaderText = "||設備名||";
            clmMcName.MinimumWidth = 400;
            clmMcName.Name = "clmMcName";
            clmMcName.ReadOnly = true;
            clmMcName.Width = 400;
            // 
            // clmClientCompanyName
            // 
            clmClientCompanyName.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            clmClientCompanyName.HeaderText = "||依頼元会社名||";
            clmClientCompanyName.MinimumWidth = 100;
            clmClientCompanyName.Name = "clmClientCompanyName";
            clmClientCompanyName.ReadOnly = true;
            // 
            // clmClientUserName
            // 
            clmClientUserName.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            clmClientUserName.HeaderText = "||依頼元担当者||";
            clmClientUserName.MinimumWidth = 100;
            clmClientUserName.Name = "clmClientUserName";
            clmClientUserName.ReadOnly = true;
            // 
            // clmMakerCompanyName
            // 
            clmMakerCompanyName.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            clmMakerCompanyName.HeaderText = "||依頼先会社名||";
            clmMakerCompanyName.MinimumWidth = 100;
            clmMakerCompanyName.Name = "clmMakerCompanyName";
            clmMakerCompanyName.ReadOnly = true;
            // 
            // clmMakerUserName
            // 
            clmMakerUserName.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader;
            clmMakerUserName.HeaderText = "||依頼先担当者名||";
            clmMakerUserName.MinimumWidth = 100;
            clmMakerUserName.Name = "clmMakerUserName";
            clmMakerUserName.ReadOnly = true;
            // 
            // pnlSearchPane
            // 
            pnlSearchPane.Controls.Add(ctlSearchCond);
            pnlSearchPane.Controls.Add(pnlConfigTool);
            pnlSearchPane.Controls.Add(lblConfigTitle);
            pnlSearchPane.Controls.Add(pnlConfigBorder);
            pnlSearchPane.Dock = DockStyle.Left;
            pnlSearchPane.Location = new Point(0, 0);
            pnlSearchPane.Name = "pnlSearchPane";
            pnlSearchPane.Size = new Size(275, 613);
            pnlSearchPane.TabIndex = 4;
            // 
            // ctlSearchCond
            // 
            ctlSearchCond.Dock = DockStyle.Fill;
            ctlSearchCond.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, 128);
            ctlSearchCond.Location = new Point(0, 30);
            ctlSearchCond.Name = "ctlSearchCond";
            ctlSearchCond.Size = new Size(273, 442);
            ctlSearchCond.TabIndex = 17;
            // 
            // pnlConfigTool
            // 
            pnlConfigTool.BackColor = SystemColors.ControlLightLight;
            pnlConfigTool.Controls.Add(linerPanel6);
            pnlConfigTool.Controls.Add(linerPanel5);
            pnlConfigTool.Controls.Add(linerPanel1);
            pnlConfigTool.Dock = DockStyle.Bottom;
            pnlConfigTool.Location = new Point(0, 472);
            pnlConfigTool.Name = "pnlConfigTool";
            pnlConfigTool.Size = new Size(273, 141);
            pnlConfigTool.TabIndex = 1;
            // 
            // linerPanel6
            // 
            linerPanel6.Controls.Add(btnReset);
            linerPanel6.Dock = DockStyle.Fill;
            linerPanel6.Header.FontSize = 0F;
            linerPanel6.Header.ForeColor = SystemColors.ControlText;
            linerPanel6.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel6.Header.Text = "";
            linerPanel6.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel6.Header.Visible = false;
            linerPanel6.Header.Width = 150;
            linerPanel6.Location = new Point(0, 0);
            linerPanel6.Name = "linerPanel6";
            linerPanel6.Size = new Size(273, 47);
            linerPanel6.TabIndex = 6;
            linerPanel6.UnderlineColor = SystemColors.ControlDark;
            linerPanel6.UnderlineVisible = false;
            // 
            // btnReset
            // 
            btnReset.BackgroundImage = (Image)resources.GetObject("btnReset.BackgroundImage");
            btnReset.BackgroundImageLayout = ImageLayout.Stretch;
            btnReset.BackgroundSize = 0;
            btnReset.DisabledImage = null;
            btnReset.EnabledImage = null;
            btnReset.FillColor = Color.Transparent;
            btnReset.FillColor2 = Color.Transparent;
            btnReset.FlatAppearance.BorderSize = 0;
            btnReset.Font = new Font("Microsoft Sans Serif", 11.25F, FontStyle.Regular, GraphicsUnit.Point, 0);
            linerPanel6.SetHorizontalDock(btnReset, LinerPanelHorizontalDock.Center);
            btnReset.ImageAlign = ContentAlignment.MiddleRight;
            btnReset.Location = new Point(71, 7);
            btnReset.Margin = new Padding(4);
            btnReset.Name = "btnReset";
            btnReset.Size = new Size(130, 33);
            btnReset.Style = ButtonStyle.Normal;
            btnReset.TabIndex = 18;
            btnReset.Text = "||条件クリア||";
            btnReset.TextImageRelation = TextImageRelation.ImageBeforeText;
            btnReset.UseVisualStyleBackColor = true;
            linerPanel6.SetVerticalDock(btnReset, LinerPanelVerticalDock.Center);
            btnReset.Click += new EventHandler(btnReset_Click);
            // 
            // linerPanel5
            // 
            linerPanel5.Controls.Add(panel11);
            linerPanel5.Controls.Add(panel31);
            linerPanel5.Controls.Add(panel4);
            linerPanel5.Dock = DockStyle.Bottom;
            linerPanel5.Header.FontSize = 0F;
            linerPanel5.Header.ForeColor = SystemColors.ControlText;
            linerPanel5.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel5.Header.Text = "";
            linerPanel5.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel5.Header.Visible = false;
            linerPanel5.Header.Width = 150;
            linerPanel5.Location = new Point(0, 47);
            linerPanel5.Name = "linerPanel5";
            linerPanel5.Size = new Size(273, 1);
            linerPanel5.TabIndex = 9;
            linerPanel5.UnderlineColor = SystemColors.ControlDark;
            linerPanel5.UnderlineVisible = false;
            // 
            // panel11
            // 
            panel11.BackColor = SystemColors.ControlDark;
            linerPanel5.SetHorizontalDock(panel11, LinerPanelHorizontalDock.Fill);
            panel11.Location = new Point(10, 0);
            panel11.Name = "panel11";
            panel11.Size = new Size(253, 1);
            panel11.TabIndex = 0;
            linerPanel5.SetVerticalDock(panel11, LinerPanelVerticalDock.Fill);
            // 
            // panel31
            // 
            linerPanel5.SetHorizontalDock(panel31, LinerPanelHorizontalDock.Right);
            panel31.Location = new Point(263, 0);
            panel31.Name = "panel31";
            panel31.Size = new Size(10, 1);
            panel31.TabIndex = 0;
            linerPanel5.SetVerticalDock(panel31, LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            linerPanel5.SetHorizontalDock(panel4, LinerPanelHorizontalDock.Left);
            panel4.Location = new Point(0, 0);
            panel4.Name = "panel4";
            panel4.Size = new Size(10, 1);
            panel4.TabIndex = 0;
            linerPanel5.SetVerticalDock(panel4, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(btnUpdate);
            linerPanel1.Dock = DockStyle.Bottom;
            linerPanel1.Header.FontSize = 0F;
            linerPanel1.Header.ForeColor = SystemColors.ControlText;
            linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new Point(0, 48);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Size = new Size(273, 93);
            linerPanel1.TabIndex = 10;
            linerPanel1.UnderlineColor = SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
            // 
            // btnUpdate
            // 
            btnUpdate.Anchor = AnchorStyles.None;
            btnUpdate.BackColor = Color.Transparent;
            btnUpdate.BackgroundImage = (Image)resources.GetObject("btnUpdate.BackgroundImage");
            btnUpdate.BackgroundImageLayout = ImageLayout.Stretch;
            btnUpdate.Font = new Font("Meiryo UI", 12F, FontStyle.Regular, GraphicsUnit.Point, 128);
            linerPanel1.SetHorizontalDock(btnUpdate, LinerPanelHorizontalDock.Center);
            btnUpdate.Image = null;
            btnUpdate.Location = new Point(56, 21);
            btnUpdate.Margin = new Padding(4);
            btnUpdate.Name = "btnUpdate";
            btnUpdate.Size = new Size(160, 50);
            btnUpdate.TabIndex = 2;
            btnUpdate.Text = "||更新||";
            linerPanel1.SetVerticalDock(btnUpdate, LinerPanelVerticalDock.Center);
            btnUpdate.Click += new EventHandler(btnUpdate_Click);
            // 
            // lblConfigTitle
            // 
            lblConfigTitle.Dock = DockStyle.Top;
            lblConfigTitle.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            lblConfigTitle.Location = new Point(0, 0);
            lblConfigTitle.Name = "lblConfigTitle";
            lblConfigTitle.Size = new Size(273, 30);
            lblConfigTitle.TabIndex = 1;
            lblConfigTitle.Text = "||検索条件||";
            lblConfigTitle.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // pnlConfigBorder
            // 
            pnlConfigBorder.Dock = DockStyle.Right;
            pnlConfigBorder.Location = new Point(273, 0);
            pnlConfigBorder.Name = "pnlConfigBorder";
            pnlConfigBorder.Size = new Size(2, 613);
            pnlConfigBorder.TabIndex = 0;
            // 
            // pnlBottomBorder
            // 
            pnlBottomBorder.BackColor = SystemColors.ControlDark;
            pnlBottomBorder.Dock = DockStyle.Bottom;
            pnlBottomBorder.Location = new Point(275, 611);
            pnlBottomBorder.Name = "pnlBottomBorder";
            pnlBottomBorder.Size = new Size(809, 2);
            pnlBottomBorder.TabIndex = 9;
            pnlBottomBorder.Visible = false;
            // 
            // ConsultingSelectForm
            // 
            AutoScaleMode = AutoScaleMode.None;
            ClientSize = new Size(1084, 661);
            FormBorderStyle = FormBorderStyle.Sizable;
            Name = "ConsultingSelectForm";
            Text = "||工具改善コンサル選択||";
            Load += new EventHandler(ConsultingSelectForm_Load);
            pnlMenu.ResumeLayout(false);
            pnlMain.ResumeLayout(false);
            ((ISupportInitialize)dgv).EndInit();
            pnlSearchPane.ResumeLayout(false);
            pnlConfigTool.ResumeLayout(false);
            linerPanel6.ResumeLayout(false);
            linerPanel5.ResumeLayout(false);
            linerPanel1.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
