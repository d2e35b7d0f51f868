/*
 * Edits the annotation label settings of a learning project: a brightness-detection switch and an
 * ordered list of label tags shown in a grid. On navigation the project is refreshed and its saved
 * learn condition (Cond) is copied into a separate working object (Edit), and every control reads
 * and writes only Edit through the Flow callbacks. IsEditing compares the serialized config bytes
 * of the two objects, so unsaved changes are detected by content rather than by event tracking.
 * Going forward pulls control values into Edit, requires at least one tag, and writes Edit back to
 * Cond before moving on; going back asks for confirmation only when the two objects differ.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using static EvlaTix.KMLib.Controls.Gui;
using static EvlaTix.ViewerPluginBase.Program;
using CTL = EvlaTix.ObjectAiLearnPlugin.Pages.AnnotationConfigPage;

namespace EvlaTix.ObjectAiLearnPlugin.Pages
{
    /// <summary> アノテーション設定画面 </summary>
    internal class AnnotationConfigPage : PageBase
    {
        #region プロパティ

        /// <summary> 画像構成リスト</summary>
        private List<ObjectAiLearnImageConfig> Images => Seq?.Images ?? new List<ObjectAiLearnImageConfig>();

        /// <summary> 学習条件 </summary>
        private ObjectAiLearnCondition Cond => Seq.Project.LearnCond;

        /// <summary> 学習条件描画用 </summary>
        private ObjectAiLearnCondition Edit { get; } = new ObjectAiLearnCondition();

        /// <summary> 入力中が否か </summary>
        public override bool IsEditing => Cond.ToConfigBytes().SequenceEqual(Edit.ToConfigBytes()).Not();

        #endregion

        #region ライフサイクル

        /// <summary> コンストラクタ </summary>
        public AnnotationConfigPage()
        {
            InitializeComponent();
            EvlaTix.KMLib.Controls.Gui.Init(this);

            //ステートリソース文字列取得
            lblBrightDesc.Text = ResStr(5);
            lblNameDesc.Text = ResStr(6);
            linerPanel3.Header.Text = ResStr(7);
            colName.HeaderText = ResStr(8);
            btnUp.Text = ResStr(9);
            btnDown.Text = ResStr(10);
            btnRemove.Text = ResStr(11);
            btnAdd.Text = ResStr(12);
            linerPanel2.Header.Text = ResStr(13);
            label2.Text = ResStr(14);

            //チェックボックスのイベント登録(ワンクリックでイベントを上げる)
            dgv.CurrentCellDirtyStateChanged += (_, _) => 
            {
                // Returning when nothing is dirty limits CommitEdit to cells that hold a pending
                // edit.
                if (dgv.IsCurrentCellDirty.Not())
                {
                    return;
                }
                dgv.CommitEdit(System.Windows.Forms.DataGridViewDataErrorContexts.Commit);
            };
        }

        /// <summary> 前へボタンを使うか </summary>
        public override bool CanUsePrevButton => true;

        /// <summary> 次へボタンを使うか </summary>
        public override bool CanUseNextButton => this.ExistNextPage && this.Images.Any();

        /// <summary> 画面遷移中 </summary>
        protected override void OnNavigatingInner()
        {
            // Refreshing before the copy makes Edit start from the latest saved condition, so
            // edits left unsaved on an earlier visit are discarded.
            Seq.RefreshProject();
            Edit.CopyFrom(Cond);
        }

        /// <summary> ロード時 </summary>
        private void AnnotationConfigPage_Load(object sender, EventArgs e)
        {
            // Across this class, OnCtlChange(false) is used where controls are redrawn from Edit
            // and not read back, such as after selection moves or a confirmation is cancelled.
            OnCtlChange(false);
        }

        /// <summary> 次へボタン押下 </summary>
        public override void GoForward()
        {
            // The order matters: control values are pulled into Edit first, and CheckValidate
            // throws on an empty tag list, which skips both Save and NavigateNext.
            this.OnCtlChange();
            this.CheckValidate();
            this.Save();
            this.NavigateNext();
        }

        /// <summary> 前へボタン押下 </summary>
        public override bool CheckGoBack()
        {
            // Leaving is allowed at once when Edit matches Cond; otherwise only an OK answer
            // allows it, and the edits are lost because Edit is recopied on the next navigation.
            if (IsEditing.Not())
            {
                return true;
            }
            return MsgBox.Show(ResStr(1), ViewerPluginBase.Program.Name,
                    MsgBoxButtons.OKCancel, 
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                .IsOk();
        }

        /// <summary> 設定保存 </summary>
        private void Save()
        {
            // Edit's own validation runs even when nothing changed, before the byte comparison.
            Edit.CheckValidate();

            if (IsEditing.Not())
            {
                return;
            }
            // The project is saved and images refreshed only when Edit actually differs from Cond.
            Cond.CopyFrom(Edit);
            Seq.SaveProject(false);
            Seq.RefreshImages(true);
        }

        #endregion

        #region EditFlow

        /// <summary> 編集フロー </summary>
        protected override EditorFlow<CommonSeq> Flow
        {
            get
            {
                // The initializer binds the switch to Edit.UseBrightness; the grid is handled by
                // the two callbacks below.
                var flow = new EditorFlow<CommonSeq>(Seq)
                {
                    {
                        bolUseBright, @_ =>
                        Edit.UseBrightness
                    },
                };
                flow.AddConfigToCtl(() =>
                {
                    // Rows are recreated to match the tag count and paired with tags by position,
                    // and each row's Tag keeps its tag object for later lookups.
                    dgv.RowCount = Edit.Tags.Count;
                    foreach (var (row, obj) in dgv.Rows.ToList().Zip(Edit.Tags))
                    {
                        row.Tag = obj;
                        var cell = row.Cell(colNo);
                        // Numbering shifts with the brightness setting: tags [A, B] with
                        // brightness off show 1 and 2, while [bright, A] with brightness on show 0
                        // and 1.
                        cell.Value = Edit.Tags.IndexOf(obj) + (Edit.UseBrightness.Not() ? 1 : 0);
                        cell.Style.SetColors(colNo.HeaderCell.InheritedStyle.BackColor);
                        row.Cell(colName).Value = obj.Name;
                        // Brightness tag rows are locked so their name cannot be edited in the
                        // grid.
                        row.ReadOnly = obj.TagType.IsBright();
                    }
                    dgv.ResizeAutoHeight();
                    lblBrightDesc.Visible = Edit.UseBrightness;
                });
                flow.AddCtlToConfig(() =>
                {
                    foreach (var row in dgv.Rows.ToList())
                    {
                        // Names are written back through each row's Tag, so the pairing made above
                        // must still hold when this runs.
                        row.TagOrDefault<ObjectAiLearnTagInfo>().Name = row.Cell(colName).GetValue<string>();
                    }
                });
                flow.Add(UpdateButtons);
                return flow;
            }
        }

        /// <summary> ボタンの有効状態更新 </summary>
        private void UpdateButtons()
        {
            var item = SelectedItem;
            // No selection counts as not bright. Remove then needs a non-bright selection, and
            // moving also needs more than one tag.
            var isBright = item?.TagType.IsBright() ?? false;
            btnRemove.Enabled = isBright.Not() && item != null;
            btnUp.Enabled = btnDown.Enabled = isBright.Not() && item != null && Edit.Tags.Count > 1;
        }

        /// <summary> コントロール変更時 </summary>
        private void ctl_CtlChange(object sender, EventArgs e) => OnCtlChange();

        /// <summary> 選択中のラベル </summary>
        private ObjectAiLearnTagInfo? SelectedItem =>
            dgv.SelectedRows.ToList()
               .Select(x => x.TagOrDefault<ObjectAiLearnTagInfo>())
               .FirstOrDefault();

        /// <summary> 任意のアイテムを選択状態にする </summary>
        public void SelectItem(ObjectAiLearnTagInfo item)
        {
            // The first refresh creates a row for a freshly added or moved tag; selecting its
            // number cell selects the whole row, and the second refresh updates the buttons for
            // the new selection. An unknown item leaves the selection unchanged.
            OnCtlChange(false);
            var row = dgv.Rows.ToList().FirstOrDefault(row => item == row.TagOrDefault<ObjectAiLearnTagInfo>());
            if (row is null)
            {
                return;
            }
            row.Cell(colNo).Selected = true;
            OnCtlChange(false);
        }

        #endregion

        /// <summary> +ボタン </summary>
        private void btnAdd_Click(object sender, EventArgs e)
        {
            // New tags start with an empty name, and the user types it in the selected row.
            var item = Edit.AddTag("");
            SelectItem(item);
        }

        /// <summary> ×ボタン </summary>
        private void btnRemove_Click(object sender, EventArgs e)
        {
            var tag = SelectedItem;
            if (tag is null)
            {
                return;
            }
            if (tag.TagType.IsBright())
            {
                return;
            }

            // Only a tag the sequence reports as in use gets a warning, and its result passes
            // through IfNotOkThenCancel before RemoveTag is reached.
            if (Seq.CheckTagUsing(tag))
            {
                MsgBox.Show(ResStr(2).FormatStr(tag.Name),
                    ViewerPluginBase.Program.Name, MsgBoxButtons.OKCancel,
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    .IfNotOkThenCancel();
            }

            Edit.RemoveTag(tag);
            OnCtlChange(false);
        }

        /// <summary> ▽ボタン </summary>
        private void btnDown_Click(object sender, EventArgs e)
        {
            var tag = SelectedItem;
            if (tag is null)
            {
                return;
            }
            if (tag.TagType.IsBright())
            {
                return;
            }

            // The tag moves one place down in Edit, and reselecting it makes the highlight follow
            // the tag instead of staying on the old row index.
            Edit.MoveTag(tag, 1);
            SelectItem(tag);
        }

        /// <summary> △ボタン </summary>
        private void btnUp_Click(object sender, EventArgs e)
        {
            var tag = SelectedItem;
            if (tag is null)
            {
                return;
            }
            if (tag.TagType.IsBright())
            {
                return;
            }

            Edit.MoveTag(tag, -1);
            SelectItem(tag);
        }

        private void bolUseBright_ValueChanged(object sender, EventArgs e)
        {
            // Events raised while the editor itself writes the switch value are ignored, so
            // redrawing does not loop back here.
            if (Editor.Updating)
            {
                return;
            }

            // Only switching brightness off while its tag is in use needs confirmation; OK applies
            // the change, and Cancel passes false so the switch is redrawn from Edit.
            if (Edit.UseBrightness && bolUseBright.Value.Not())
            {
                if(Seq.CheckTagUsing(Edit.BrightTag))
                {
                    //使われている場合は警告
                    var result = MsgBox.Show(ResStr(3),
                    ViewerPluginBase.Program.Name, MsgBoxButtons.OKCancel,
                    System.Windows.Forms.MessageBoxIcon.Exclamation)
                    .IsOk();

                    OnCtlChange(result);
                    return;
                }
            }

            OnCtlChange(true);
        }

        /// <summary> 確定可能かをチェックし不可ならエラー </summary>
        private void CheckValidate()
        {
            // Both a null and an empty tag list block saving.
            if (Edit.Tags.IsNullOrEmpty())
            {
                ThrowException(ResStr(4));
            }
        }

        /// <summary> リソースメッセージのショートカット </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("AnnotationConfigPage", no);

        #region デザイナー

        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Disposes designer components along with the control.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the layout: intro text, brightness switch, tag grid with its button bar, and
        /// explanatory labels, all stacked top-docked inside a centred 600-pixel column.
        /// </summary>
        private void InitializeComponent()
        {
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AnnotationConfigPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.lblBrightDesc = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.lblNameDesc = new System.Windows.Forms.Label();
            this.panel8 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.btnUp = new EvlaTix.KMLib.Controls.KmButton();
            this.btnDown = new EvlaTix.KMLib.Controls.KmButton();
            this.btnRemove = new EvlaTix.KMLib.Controls.KmButton();
            this.btnAdd = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlDataType = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.bolUseBright = new Ralvero.Common.UI.BoolBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.panel6.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.panel7.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.linerPanel4.SuspendLayout();
            this.pnlDataType.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(800, 600);
            this.pnlMain.TabIndex = 1;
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
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(800, 600);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Controls.Add(this.linerPanel3);
            this.panel1.Controls.Add(this.panel2);
            this.panel1.Controls.Add(this.pnlDataType);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(100, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 600);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel5
            // 
            this.linerPanel5.AutoSize = true;
            this.linerPanel5.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel5.Controls.Add(this.panel6);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = true;
            this.linerPanel5.Header.Width = 120;
            this.linerPanel5.Location = new System.Drawing.Point(0, 516);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(600, 53);
            this.linerPanel5.TabIndex = 28;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // panel6
            // 
            this.panel6.AutoSize = true;
            this.panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel6.Controls.Add(this.lblBrightDesc);
            this.panel6.Controls.Add(this.panel4);
            this.panel6.Controls.Add(this.lblNameDesc);
            this.panel6.Controls.Add(this.panel8);
            this.linerPanel5.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel6.Location = new System.Drawing.Point(120, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(480, 53);
            this.panel6.TabIndex = 26;
            this.linerPanel5.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // lblBrightDesc
            // 
            this.lblBrightDesc.AutoSize = true;
            this.lblBrightDesc.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblBrightDesc.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblBrightDesc.Location = new System.Drawing.Point(0, 35);
            this.lblBrightDesc.Name = "lblBrightDesc";
            this.lblBrightDesc.Size = new System.Drawing.Size(260, 15);
            this.lblBrightDesc.TabIndex = 18;
            this.lblBrightDesc.Text = "||※ラベル番号の0番は明暗検出用です。||";
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 25);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(480, 10);
            this.panel4.TabIndex = 26;
            // 
            // lblNameDesc
            // 
            this.lblNameDesc.AutoSize = true;
            this.lblNameDesc.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblNameDesc.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblNameDesc.Location = new System.Drawing.Point(0, 10);
            this.lblNameDesc.Name = "lblNameDesc";
            this.lblNameDesc.Size = new System.Drawing.Size(292, 15);
            this.lblNameDesc.TabIndex = 17;
            this.lblNameDesc.Text = "||※ラベルの名称は半角英数字のみ有効です。||";
            // 
            // panel8
            // 
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Location = new System.Drawing.Point(0, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(480, 10);
            this.panel8.TabIndex = 27;
            // 
            // linerPanel3
            // 
            this.linerPanel3.AutoSize = true;
            this.linerPanel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel3.Controls.Add(this.panel7);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "||ラベル||";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = true;
            this.linerPanel3.Header.Width = 120;
            this.linerPanel3.Location = new System.Drawing.Point(0, 135);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(600, 381);
            this.linerPanel3.TabIndex = 27;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // panel7
            // 
            this.panel7.AutoSize = true;
            this.panel7.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel7.Controls.Add(this.dgv);
            this.panel7.Controls.Add(this.linerPanel4);
            this.linerPanel3.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.panel7.Location = new System.Drawing.Point(120, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(480, 381);
            this.panel7.TabIndex = 26;
            this.linerPanel3.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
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
            this.colNo,
            this.colName});
            this.dgv.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 28);
            this.dgv.MaximumSize = new System.Drawing.Size(0, 350);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 28;
            this.dgv.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.Size = new System.Drawing.Size(480, 350);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 5;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Editable;
            this.dgv.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.ctl_CtlChange);
            this.dgv.SelectionChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // colNo
            // 
            this.colNo.Frozen = true;
            this.colNo.HeaderText = "";
            this.colNo.Name = "colNo";
            this.colNo.ReadOnly = true;
            this.colNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colNo.Width = 50;
            // 
            // colName
            // 
            this.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.White;
            dataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black;
            this.colName.DefaultCellStyle = dataGridViewCellStyle1;
            this.colName.HeaderText = "||ラベル名称||";
            this.colName.Name = "colName";
            this.colName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.btnUp);
            this.linerPanel4.Controls.Add(this.btnDown);
            this.linerPanel4.Controls.Add(this.btnRemove);
            this.linerPanel4.Controls.Add(this.btnAdd);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(480, 28);
            this.linerPanel4.TabIndex = 4;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // btnUp
            // 
            this.btnUp.AutoSize = true;
            this.btnUp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnUp.BackColor = System.Drawing.Color.Transparent;
            this.btnUp.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnUp.BackgroundImage")));
            this.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnUp.BackgroundSize = 0;
            this.btnUp.DisabledImage = null;
            this.btnUp.EnabledImage = null;
            this.btnUp.FillColor = System.Drawing.Color.Transparent;
            this.btnUp.FillColor2 = System.Drawing.Color.Transparent;
            this.btnUp.FlatAppearance.BorderSize = 0;
            this.btnUp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnUp, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnUp.Image = EvlaTix.ObjectAiLearnPlugin.Properties.Resources.up20;
            this.btnUp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnUp.Location = new System.Drawing.Point(252, 1);
            this.btnUp.Name = "btnUp";
            this.btnUp.Size = new System.Drawing.Size(114, 26);
            this.btnUp.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnUp.TabIndex = 6;
            this.btnUp.Text = "||上へ移動||";
            this.btnUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnUp.UseVisualStyleBackColor = false;
            this.linerPanel4.SetVerticalDock(this.btnUp, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUp.Click += new System.EventHandler(this.btnUp_Click);
            // 
            // btnDown
            // 
            this.btnDown.AutoSize = true;
            this.btnDown.BackColor = System.Drawing.Color.Transparent;
            this.btnDown.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDown.BackgroundImage")));
            this.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDown.BackgroundSize = 0;
            this.btnDown.DisabledImage = null;
            this.btnDown.EnabledImage = null;
            this.btnDown.FillColor = System.Drawing.Color.Transparent;
            this.btnDown.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDown.FlatAppearance.BorderSize = 0;
            this.btnDown.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnDown, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnDown.Image = EvlaTix.ObjectAiLearnPlugin.Properties.Resources.down20;
            this.btnDown.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnDown.Location = new System.Drawing.Point(366, 1);
            this.btnDown.Name = "btnDown";
            this.btnDown.Size = new System.Drawing.Size(114, 26);
            this.btnDown.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDown.TabIndex = 5;
            this.btnDown.Text = "||下へ移動||";
            this.btnDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnDown.UseVisualStyleBackColor = false;
            this.linerPanel4.SetVerticalDock(this.btnDown, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnDown.Click += new System.EventHandler(this.btnDown_Click);
            // 
            // btnRemove
            // 
            this.btnRemove.AutoSize = true;
            this.btnRemove.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnRemove.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnRemove.BackgroundImage")));
            this.btnRemove.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnRemove.BackgroundSize = 0;
            this.btnRemove.DisabledImage = null;
            this.btnRemove.EnabledImage = null;
            this.btnRemove.FillColor = System.Drawing.Color.Transparent;
            this.btnRemove.FillColor2 = System.Drawing.Color.Transparent;
            this.btnRemove.FlatAppearance.BorderSize = 0;
            this.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnRemove.Image = EvlaTix.ObjectAiLearnPlugin.Properties.Resources.Remove20;
            this.btnRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnRemove.Location = new System.Drawing.Point(85, 1);
            this.btnRemove.Name = "btnRemove";
            this.btnRemove.Size = new System.Drawing.Size(85, 26);
            this.btnRemove.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnRemove.TabIndex = 3;
            this.btnRemove.Text = "||削除||";
            this.btnRemove.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnRemove.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnRemove, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnRemove.Click += new System.EventHandler(this.btnRemove_Click);
            // 
            // btnAdd
            // 
            this.btnAdd.AutoSize = true;
            this.btnAdd.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnAdd.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAdd.BackgroundImage")));
            this.btnAdd.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAdd.BackgroundSize = 0;
            this.btnAdd.DisabledImage = null;
            this.btnAdd.EnabledImage = null;
            this.btnAdd.FillColor = System.Drawing.Color.Transparent;
            this.btnAdd.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAdd.FlatAppearance.BorderSize = 0;
            this.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.linerPanel4.SetHorizontalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnAdd.Image = EvlaTix.ObjectAiLearnPlugin.Properties.Resources.Add20;
            this.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAdd.Location = new System.Drawing.Point(0, 1);
            this.btnAdd.Name = "btnAdd";
            this.btnAdd.Size = new System.Drawing.Size(85, 26);
            this.btnAdd.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnAdd.TabIndex = 2;
            this.btnAdd.Text = "||追加||";
            this.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnAdd.UseVisualStyleBackColor = true;
            this.linerPanel4.SetVerticalDock(this.btnAdd, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnAdd.Click += new System.EventHandler(this.btnAdd_Click);
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 115);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(600, 20);
            this.panel2.TabIndex = 25;
            // 
            // pnlDataType
            // 
            this.pnlDataType.AutoSize = true;
            this.pnlDataType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDataType.Controls.Add(this.linerPanel2);
            this.pnlDataType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDataType.Location = new System.Drawing.Point(0, 70);
            this.pnlDataType.Name = "pnlDataType";
            this.pnlDataType.Size = new System.Drawing.Size(600, 45);
            this.pnlDataType.TabIndex = 24;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.bolUseBright);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||明暗検出||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 120;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(600, 45);
            this.linerPanel2.TabIndex = 19;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // bolUseBright
            // 
            this.bolUseBright.FalseText = "OFF";
            this.linerPanel2.SetHorizontalDock(this.bolUseBright, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.bolUseBright.IsVertical = false;
            this.bolUseBright.Location = new System.Drawing.Point(120, 0);
            this.bolUseBright.Name = "bolUseBright";
            this.bolUseBright.ReversArrange = false;
            this.bolUseBright.Size = new System.Drawing.Size(180, 45);
            this.bolUseBright.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.bolUseBright.TabIndex = 20;
            this.bolUseBright.TrueText = "ON";
            this.bolUseBright.Value = true;
            this.linerPanel2.SetVerticalDock(this.bolUseBright, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.bolUseBright.ValueChanged += new System.EventHandler(this.bolUseBright_ValueChanged);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(600, 20);
            this.panel3.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(600, 30);
            this.label2.TabIndex = 3;
            this.label2.Text = "||アノテーションの設定を行ってください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(600, 20);
            this.panel5.TabIndex = 9;
            // 
            // AnnotationConfigPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "AnnotationConfigPage";
            this.Size = new System.Drawing.Size(900, 600);
            this.Load += new System.EventHandler(this.AnnotationConfigPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.panel7.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.pnlDataType.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);
        }

        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel pnlDataType;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private Ralvero.Common.UI.BoolBox bolUseBright;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private EvlaTix.KMLib.Controls.KmButton btnRemove;
        private EvlaTix.KMLib.Controls.KmButton btnAdd;
        /// <summary>
        /// Each grid row carries its ObjectAiLearnTagInfo in Tag, and selection, renaming and
        /// moving all resolve tags through it.
        /// </summary>
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.DataGridViewTextBoxColumn colNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn colName;
        private System.Windows.Forms.Label lblNameDesc;
        private System.Windows.Forms.Label lblBrightDesc;
        private EvlaTix.KMLib.Controls.KmButton btnUp;
        private EvlaTix.KMLib.Controls.KmButton btnDown;
        private System.Windows.Forms.Panel panel6;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Panel panel8;

        #endregion
    }
}
