/*
 * Shows the images of a CommonSeq in a grid with thumbnail, upload date, annotation mark and
 * source folder, and lets the user tick images and delete the ticked ones. Init must run first: it
 * binds the sequence and applies the simple or full layout, and Draw then rebuilds the rows from
 * Seq.Images. Ticks live in SelectedImageIds, which is separate from the grid's highlighted rows.
 * Checkbox clicks, the context menu and deletion each change that set and then call Draw. Changes
 * to the highlighted row are passed on through the SelectionChanged event and read through
 * SelectedItem.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ObjectAiLearnPlugin
{
    /// <summary>
    /// 画像一覧
    /// </summary>
    internal class ImageListCtl : UserControl
    {
        /// <summary>
        /// Holds the context menu, which is created with this container, so Dispose releases it.
        /// </summary>
        private IContainer components;
        private KmDataGridView dgv;
        private LinerPanel pnlTitle;
        private KmButton btnDelete;
        private LinerPanelSeparator linerPanelSeparator1;
        private Label lblCount;
        private ContextMenuStrip itemsMenu;
        private ToolStripMenuItem menuSelect;
        private ToolStripMenuItem menuAllClear;
        private ToolStripSeparator toolStripSeparator1;
        private ToolStripMenuItem menuAllSelect;
        private ToolStripMenuItem menuSelectNotAnnotated;
        private ToolStripSeparator toolStripSeparator2;
        private DataGridViewCheckBoxExColumn colSelect;
        private DataGridViewTextBoxColumn colNo;
        private DataGridViewTextBoxColumn colDate;
        private DataGridViewImageColumn colThumb;
        private DataGridViewTextBoxColumn colAnnotated;
        private DataGridViewTextBoxColumn colFileName;
        private DataGridViewTextBoxColumn colFilePath;
        /// <summary>
        /// Set to Fill in the designer, so it takes up the width the data columns leave over.
        /// </summary>
        private DataGridViewTextBoxColumn colDummy;

        /// <summary>
        /// システムの簡易表示モードか
        /// </summary>
        public bool IsSimpleMode { get; set; } = false;

        /// <summary>
        /// Seq
        /// </summary>
        private CommonSeq Seq { get; set; } = null;

        /// <summary>
        /// 画像一覧
        /// </summary>
        private List<ObjectAiLearnImageConfig> Images => Seq?.Images ?? new List<ObjectAiLearnImageConfig>();

        /// <summary>
        /// 選択された画像の ImageId
        /// </summary>
        private HashSet<string> SelectedImageIds { get; set; } = new HashSet<string>();

        /// <summary>
        /// 画像の選択イベント処理
        /// </summary>
        public event EventHandler SelectionChanged = delegate { };

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ImageListCtl()
        {
            this.InitializeComponent();

            Gui.Init(this);

            // Resources 4 to 13 under the "ImageListCtl" key replace the placeholder texts the
            // designer sets.
            btnDelete.Text = ResStr(4);
            menuSelect.Text = ResStr(5);
            menuSelectNotAnnotated.Text = ResStr(6);
            menuAllSelect.Text = ResStr(7);
            menuAllClear.Text = ResStr(8);
            colDate.HeaderText = ResStr(9);
            colThumb.HeaderText = ResStr(10);
            colAnnotated.HeaderText = ResStr(11);
            colFileName.HeaderText = ResStr(12);
            colFilePath.HeaderText = ResStr(13);
        }

        /// <summary>
        /// 初期化
        /// </summary>
        /// <param name="seq">Seq</param>
        /// <param name="simpleMode">システムの簡易表示モードか</param>
        public void Init(CommonSeq seq, bool simpleMode = false)
        {
            // Stored first because Draw, GetThumb and DeleteFiles all read it through Seq.
            this.Seq = seq;

            colSelect.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            colThumb.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            colAnnotated.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;

            this.colThumb.ImageLayout = DataGridViewImageCellLayout.Zoom;
            // Replaces the designer's 30-pixel row height so thumbnails zoom into 64-pixel rows,
            // matching colThumb's 64-pixel minimum width.
            this.dgv.RowTemplate.Height = 64;

            this.IsSimpleMode = simpleMode;
            // Simple mode hides the tick column, date, folder and the title panel with the delete
            // button, and allows only single selection, so ticks can't be set there.
            this.colSelect.Visible = this.IsSimpleMode.Not();
            this.colDate.Visible = this.IsSimpleMode.Not();
            this.colFilePath.Visible = this.IsSimpleMode.Not();
            this.dgv.MultiSelect = this.IsSimpleMode.Not();
            this.pnlTitle.Visible = this.IsSimpleMode.Not();
            if (this.IsSimpleMode)
            {
                this.dgv.BorderStyle = BorderStyle.None;
                this.dgv.ContextMenuStrip = null;
            }
        }

        /// <summary>
        /// 描画
        /// </summary>
        public void Draw()
        {
            // Resource 1 is formatted with the image count, for example 12 images gives it the
            // argument 12.
            this.lblCount.Text = ResStr(1).FormatStr(Images.Count);
            // The handlers below read each row's item back with TagOrDefault, so the rows depend
            // on this refresh for their items.
            this.dgv.RefreshRows(Images, (row, item) =>
            {
                row.Cell(colSelect).Value = SelectedImageIds.Contains(item.ImageId);
                // The row number is the item's 1-based position found by IndexOf, so the third
                // image shows 3.
                row.Cell(colNo).Value = (Images.IndexOf(item) + 1);
                row.Cell(colDate).Value = item.UploadDate.ToYYMMDD_HHMMSS(false);
                // Seq is non-null here, because Images is empty whenever Seq is null and no rows
                // are then built.
                row.Cell(colThumb).Value = Seq.GetThumb(item);
                row.Cell(colAnnotated).Value = item.AnnotInfo.IsAnnotated.ToCircleOrCross();
                row.Cell(colFileName).Value = System.IO.Path.GetFileName(item.LocalFilePath);
                row.Cell(colFilePath).Value = System.IO.Path.GetDirectoryName(item.LocalFilePath);
            });
            this.dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

            // Enabled whenever the set has an entry, even an ID no longer in Images; DeleteFiles
            // filters such IDs out.
            this.btnDelete.Enabled = SelectedImageIds.Any();
        }

        /// <summary>
        /// [イベント] 行クリック
        /// </summary>
        private void dgv_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Header clicks report index -1 and are ignored.
            if (e.ColumnIndex < 0 || e.RowIndex < 0) return;
            var item = dgv.Rows[e.RowIndex].TagOrDefault<ObjectAiLearnImageConfig>();

            if (e.ColumnIndex == this.colSelect.Index)
            {
                // HashSet.Add returns false when the ID is already present, so the click toggles:
                // the first click adds the tick and the second removes it. Draw then redraws the
                // checkbox from the set.
                if (SelectedImageIds.Add(item.ImageId).Not())
                {
                    SelectedImageIds.Remove(item.ImageId);
                }
                Draw();
            }
        }

        /// <summary>
        /// [イベント] 選択カーソル移動
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // 行が少なくとも1行選択されている場合にのみ通知する
            if (dgv.SelectedRows.Count <= 0) return;
            if (dgv.SelectedRows[0].Index < 0) return;

            // Fires only when a real row is highlighted, so clearing the selection raises no
            // event.
            SelectionChanged(this, EventArgs.Empty);
        }

        /// <summary>
        /// [プロパティ] 選択されている行
        /// </summary>
        public ObjectAiLearnImageConfig SelectedItem
        {
            get
            {
                // Returns null when no row is highlighted; with single selection this is the one
                // row.
                var selectedRow = dgv.SelectedRows.ToList().FirstOrDefault();
                if (selectedRow == null) return null;

                return selectedRow.TagOrDefault<ObjectAiLearnImageConfig>();
            }
            set
            {
                // Returns early when the item is unchanged, so the selection is not cleared and
                // set again for the same item.
                if (SelectedItem == value) return;

                // The selection is cleared before the search, so a value not found in the grid, or
                // null, leaves nothing selected.
                dgv.ClearSelection();
                var row = dgv.Rows.ToList().Find(x => x.TagOrDefault<ObjectAiLearnImageConfig>() == value);
                if (row == null) return;
                // Selects the first visible cell. In simple mode that is the number cell, since
                // the tick column is hidden.
                row.Cells.ToList().First(x => x.Visible).Selected = true;
            }
        }

        /// <summary>
        /// [イベント] [メニュー] 選択
        /// </summary>
        private void menuSelect_Click(object sender, EventArgs e)
        {
            // Adds the highlighted rows to the existing ticks without clearing them first, unlike
            // the other menu items.
            dgv.SelectedRows.ToList().Select(x => x.TagOrDefault<ObjectAiLearnImageConfig>()).ToList().ForEach(item =>
            {
                this.SelectedImageIds.Add(item.ImageId);
            });
            this.Draw();
        }

        /// <summary>
        /// [イベント] [メニュー] すべて選択
        /// </summary>
        private void menuAllSelect_Click(object sender, EventArgs e)
        {
            // Replaces the ticks with every row currently in the grid.
            this.SelectedImageIds.Clear();
            dgv.Rows.ToList().ForEach(row =>
            {
                var item = row.TagOrDefault<ObjectAiLearnImageConfig>();
                this.SelectedImageIds.Add(item.ImageId);
            });
            this.Draw();
        }

        /// <summary>
        /// [イベント] [メニュー] 選択をクリア
        /// </summary>
        private void menuAllClear_Click(object sender, EventArgs e)
        {
            this.SelectedImageIds.Clear();
            this.Draw();
        }

        /// <summary>
        /// [イベント] [メニュー] 未アノテーション画像のみ全て選択
        /// </summary>
        private void menuSelectNotAnnotated_Click(object sender, EventArgs e)
        {
            this.SelectedImageIds.Clear();
            // Replaces the ticks with only the rows whose item is not annotated, so earlier ticks
            // are dropped.
            dgv.Rows.ToList().Select(x => x.TagOrDefault<ObjectAiLearnImageConfig>()).Where(x => x.IsAnnotated.Not()).ToList().ForEach(item =>
            {
                this.SelectedImageIds.Add(item.ImageId);
            });
            this.Draw();
        }

        /// <summary>
        /// [イベント] 画像を削除
        /// </summary>
        private void btnDelete_Click(object sender, EventArgs e)
        {
            DeleteFiles();
        }

        /// <summary>
        /// 画像ファイルを削除
        /// </summary>
        private void DeleteFiles()
        {
            // Images are filtered by the tick set, so a stale ID matches nothing; with no match
            // the method returns before any dialog.
            var deleteImages = this.Images.Where(x => SelectedImageIds.Contains(x.ImageId)).ToList();
            if (deleteImages.Any().Not()) return;

            // Resource 2 is formatted with the number of images about to be deleted.
            // IfNotOkThenCancel sits between this prompt and the deletion.
            MsgBox.Show(ResStr(2).FormatStr(deleteImages.Count), Program.Name, MsgBoxButtons.OkCancel, MessageBoxIcon.Question).IfNotOkThenCancel();

            // アノテーションファイルも一緒に削除しますか？
            if (deleteImages.Any(x => x.IsAnnotated))
            {
                // The second prompt, resource 3, appears only when at least one chosen image is
                // annotated.
                MsgBox.Show(ResStr(3), Program.Name, MsgBoxButtons.OkCancel, MessageBoxIcon.Exclamation).IfNotOkThenCancel();
            }

            // Only the ImageIds are passed, so the sequence finds the images to delete by ID.
            this.Seq.DeleteImages(deleteImages.Select(x => x.ImageId).ToList());

            // Ticks are cleared before RefreshAll and Draw, so IDs of deleted images do not remain
            // in the set and keep the delete button enabled.
            this.SelectedImageIds.Clear();
            this.Seq.RefreshAll();
            this.Draw();
        }

        /// <summary>
        /// リソース
        /// </summary>
        private static string ResStr(int no)
        {
            // The text is looked up by the fixed "ImageListCtl" key and the given number.
            return ViewerPlugin.ResStr.Get("ImageListCtl", no);
        }

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Only the container is released here; the child controls are released by the base
            // class.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the designer layout. Init later overrides the row height, the header alignment
        /// and the column and panel visibility.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ImageListCtl));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            this.pnlTitle = new Ralvero.Common.UI.LinerPanel();
            this.lblCount = new System.Windows.Forms.Label();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.itemsMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.menuSelect = new System.Windows.Forms.ToolStripMenuItem();
            this.menuSelectNotAnnotated = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.menuAllSelect = new System.Windows.Forms.ToolStripMenuItem();
            this.menuAllClear = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.colSelect = new Ralvero.Common.UI.DataGridViewCheckBoxExColumn();
            this.colNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colThumb = new System.Windows.Forms.DataGridViewImageColumn();
            this.colAnnotated = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFileName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFilePath = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDummy = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlTitle.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.itemsMenu.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlTitle
            // 
            this.pnlTitle.AutoSize = true;
            this.pnlTitle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlTitle.BackColor = System.Drawing.Color.Transparent;
            this.pnlTitle.Controls.Add(this.lblCount);
            this.pnlTitle.Controls.Add(this.linerPanelSeparator1);
            this.pnlTitle.Controls.Add(this.btnDelete);
            this.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTitle.Header.FontSize = 0F;
            this.pnlTitle.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlTitle.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlTitle.Header.Text = "";
            this.pnlTitle.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlTitle.Header.Visible = false;
            this.pnlTitle.Header.Width = 150;
            this.pnlTitle.Location = new System.Drawing.Point(0, 0);
            this.pnlTitle.Name = "pnlTitle";
            this.pnlTitle.Size = new System.Drawing.Size(990, 31);
            this.pnlTitle.TabIndex = 13;
            this.pnlTitle.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTitle.UnderlineVisible = false;
            // 
            // lblCount
            // 
            this.lblCount.AutoSize = true;
            this.pnlTitle.SetHorizontalDock(this.lblCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblCount.Location = new System.Drawing.Point(0, 6);
            this.lblCount.Name = "lblCount";
            this.lblCount.Padding = new System.Windows.Forms.Padding(3);
            this.lblCount.Size = new System.Drawing.Size(29, 18);
            this.lblCount.TabIndex = 9;
            this.lblCount.Text = "***";
            this.pnlTitle.SetVerticalDock(this.lblCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // linerPanelSeparator1
            // 
            this.pnlTitle.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(855, 10);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 0;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(10, 10);
            this.linerPanelSeparator1.TabIndex = 10;
            this.pnlTitle.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // btnDelete
            // 
            this.btnDelete.AutoSize = true;
            this.btnDelete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDelete.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlTitle.SetHorizontalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnDelete.Location = new System.Drawing.Point(865, 2);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(125, 26);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDelete.TabIndex = 8;
            this.btnDelete.Text = "||選択画像を削除||";
            this.btnDelete.UseVisualStyleBackColor = true;
            this.pnlTitle.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colSelect,
            this.colNo,
            this.colDate,
            this.colThumb,
            this.colAnnotated,
            this.colFileName,
            this.colFilePath,
            this.colDummy});
            this.dgv.ContextMenuStrip = this.itemsMenu;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new System.Drawing.Point(0, 31);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 30;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.ShowCellErrors = false;
            this.dgv.ShowEditingIcon = false;
            this.dgv.ShowRowErrors = false;
            this.dgv.Size = new System.Drawing.Size(990, 315);
            dataGridViewSortOption1.ValueEmptyIsLast = true;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 12;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
            this.dgv.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // itemsMenu
            // 
            this.itemsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuSelect,
            this.menuSelectNotAnnotated,
            this.toolStripSeparator2,
            this.menuAllSelect,
            this.menuAllClear,
            this.toolStripSeparator1});
            this.itemsMenu.Name = "processMenu";
            this.itemsMenu.Size = new System.Drawing.Size(237, 104);
            // 
            // menuSelect
            // 
            this.menuSelect.Name = "menuSelect";
            this.menuSelect.Size = new System.Drawing.Size(236, 22);
            this.menuSelect.Text = "||選択||";
            this.menuSelect.Click += new System.EventHandler(this.menuSelect_Click);
            // 
            // menuSelectNotAnnotated
            // 
            this.menuSelectNotAnnotated.Name = "menuSelectNotAnnotated";
            this.menuSelectNotAnnotated.Size = new System.Drawing.Size(236, 22);
            this.menuSelectNotAnnotated.Text = "||未アノテーション画像のみ全て選択||";
            this.menuSelectNotAnnotated.Click += new System.EventHandler(this.menuSelectNotAnnotated_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(233, 6);
            // 
            // menuAllSelect
            // 
            this.menuAllSelect.Name = "menuAllSelect";
            this.menuAllSelect.Size = new System.Drawing.Size(236, 22);
            this.menuAllSelect.Text = "||全て選択||";
            this.menuAllSelect.Click += new System.EventHandler(this.menuAllSelect_Click);
            // 
            // menuAllClear
            // 
            this.menuAllClear.Name = "menuAllClear";
            this.menuAllClear.Size = new System.Drawing.Size(236, 22);
            this.menuAllClear.Text = "||選択をクリア||";
            this.menuAllClear.Click += new System.EventHandler(this.menuAllClear_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(233, 6);
            // 
            // colSelect
            // 
            this.colSelect.HeaderText = "";
            this.colSelect.MinimumWidth = 50;
            this.colSelect.Name = "colSelect";
            this.colSelect.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colSelect.Width = 50;
            // 
            // colNo
            // 
            this.colNo.FillWeight = 20F;
            this.colNo.HeaderText = "No";
            this.colNo.MinimumWidth = 40;
            this.colNo.Name = "colNo";
            this.colNo.ReadOnly = true;
            this.colNo.Width = 40;
            // 
            // colDate
            // 
            this.colDate.FillWeight = 75F;
            this.colDate.HeaderText = "||アップロード日時||";
            this.colDate.MinimumWidth = 170;
            this.colDate.Name = "colDate";
            this.colDate.ReadOnly = true;
            this.colDate.Width = 170;
            // 
            // colThumb
            // 
            this.colThumb.FillWeight = 50F;
            this.colThumb.HeaderText = "||画像||";
            this.colThumb.MinimumWidth = 64;
            this.colThumb.Name = "colThumb";
            this.colThumb.ReadOnly = true;
            this.colThumb.Width = 64;
            // 
            // colAnnotated
            // 
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            this.colAnnotated.DefaultCellStyle = dataGridViewCellStyle1;
            this.colAnnotated.FillWeight = 30F;
            this.colAnnotated.HeaderText = "||アノテーション済み||";
            this.colAnnotated.MinimumWidth = 150;
            this.colAnnotated.Name = "colAnnotated";
            this.colAnnotated.ReadOnly = true;
            this.colAnnotated.Width = 150;
            // 
            // colFileName
            // 
            this.colFileName.HeaderText = "||ファイル名||";
            this.colFileName.MinimumWidth = 100;
            this.colFileName.Name = "colFileName";
            this.colFileName.ReadOnly = true;
            // 
            // colFilePath
            // 
            this.colFilePath.HeaderText = "||アップロード元フォルダ||";
            this.colFilePath.MinimumWidth = 170;
            this.colFilePath.Name = "colFilePath";
            this.colFilePath.ReadOnly = true;
            this.colFilePath.Width = 170;
            // 
            // colDummy
            // 
            this.colDummy.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colDummy.HeaderText = "";
            this.colDummy.Name = "colDummy";
            this.colDummy.ReadOnly = true;
            // 
            // ImageListCtl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgv);
            this.Controls.Add(this.pnlTitle);
            this.Name = "ImageListCtl";
            this.Size = new System.Drawing.Size(990, 346);
            this.pnlTitle.ResumeLayout(false);
            this.pnlTitle.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.itemsMenu.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
