/*
 * Shows a read-only grid listing each macro number used in the given machine info, marking whether
 * it is read, written, or both, and which features use it. Show sets Info before the dialog opens,
 * and the Load event calls Draw. Draw groups the usage items by macro number and folds each group
 * into one AggInfo. Those rows are then written into the grid in ascending macro-number order.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.Enums;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMV.Forms
{
    public class UsingMacroListForm : KmDialogBase
    {
        private IContainer components;
        private KmButton btnClose;
        private LinerPanel linerPanel1;
        private KmDataGridView dgv;
        private DataGridViewTextBoxColumn clmMacroNo;
        private DataGridViewTextBoxColumn clmRead;
        private DataGridViewTextBoxColumn clmWrite;
        private DataGridViewTextBoxColumn clmFeature;

        public UsingMacroListForm()
        {
            // Must run before the text assignments below, because it creates the button and
            // columns whose design-time labels are then replaced with localized strings.
            InitializeComponent();
            Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
            Gui.Init(this);
            this.RefreshTabIndex();
            btnClose.Text = ResStr(1);
            clmMacroNo.HeaderText = ResStr(2);
            clmRead.HeaderText = ResStr(3);
            clmWrite.HeaderText = ResStr(4);
            clmFeature.HeaderText = ResStr(5);
            Text = ResStr(6);
        }

        private void UsingMacrosForm_Load(object sender, EventArgs e)
        {
            Draw();
        }

        private void Draw()
        {
            // Maps each macro number to every usage item that refers to it, so each number gets
            // exactly one grid row.
            var byNo = new Dictionary<int, List<UsingMacroInfoItem>>();

            foreach (var item in Info.UsingMacroInfo.Items)
            {
                byNo.GetOrAdd(item.MacroNo, new List<UsingMacroInfoItem>()).Add(item);
            }

            var list = new List<AggInfo>();

            foreach (var kv in byNo)
            {
                int macroNo = kv.Key;
                var items = kv.Value;

                // A macro can be both read and written: for macro 100 with one write item and one
                // non-write item, both flags are true and both cells show the mark.
                bool isRead = items.Any(x => x.IsWrite.Not());
                bool isWrite = items.Any(x => x.IsWrite);
                // Distinct keeps a feature that touches the same macro several times from
                // appearing more than once in the comma-separated list.
                string feature = items.Select(x => x.Feature.Name()).Distinct().JoinStr(", ");

                list.Add(new AggInfo(macroNo, isRead, isWrite, feature));
            }

            clmMacroNo.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            clmRead.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
            clmWrite.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;

            // The mark for true is computed once and reused for every row; false cells stay empty.
            string circleStr = true.ToCircleOrCross();

            // Sorting here keeps the row order independent of the dictionary's enumeration order.
            dgv.RefreshRows(list.OrderBy(x => x.MacroNo).ToList(), (row, agg) =>
            {
                row.Cell(clmMacroNo).AsText().Value = agg.MacroNo.ToString();
                row.Cell(clmRead).AsText().Value = agg.IsRead ? circleStr : "";
                row.Cell(clmWrite).AsText().Value = agg.IsWrite ? circleStr : "";
                row.Cell(clmFeature).AsText().Value = agg.Feature;
            });
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Defaults to an empty instance, so Draw still has an object to read if Info is never
        /// assigned.
        /// </summary>
        public MachineInfoKey Info { get; set; } = new MachineInfoKey();


        public static void Show(MachineInfoKey info)
        {
            // The object initializer sets Info before the dialog is shown, so Load sees the
            // caller's data.
            new UsingMacroListForm { Info = info }.ShowDialogAndDispose();
        }

        private static string ResStr(int no)
        {
            // Localized strings are looked up by this form's key plus a per-string number.
            return Program.ResStr.Get("UsingMacroListForm", no);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(UsingMacroListForm));
            var mouseOverCellStyle = new DataGridViewMouseOverCellStyle();
            var sortOption = new DataGridViewSortOption();
            var macroNoCellStyle = new DataGridViewCellStyle();
            var readCellStyle = new DataGridViewCellStyle();
            var writeCellStyle = new DataGridViewCellStyle();
            btnClose = new KmButton();
            linerPanel1 = new LinerPanel();
            dgv = new KmDataGridView();
            clmMacroNo = new DataGridViewTextBoxColumn();
            clmRead = new DataGridViewTextBoxColumn();
            clmWrite = new DataGridViewTextBoxColumn();
            clmFeature = new DataGridViewTextBoxColumn();
            pnlMenu.SuspendLayout();
            pnlMain.SuspendLayout();
            linerPanel1.SuspendLayout();
            ((ISupportInitialize)dgv).BeginInit();
            SuspendLayout();
            // 
            // pnlMenu
            // 
            pnlMenu.Controls.Add(linerPanel1);
            pnlMenu.Location = new Point(0, 521);
            pnlMenu.Size = new Size(784, 40);
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(dgv);
            pnlMain.Size = new Size(784, 513);
            // 
            // pnlTool
            // 
            pnlTool.Size = new Size(484, 40);
            // 
            // btnClose
            // 
            btnClose.BackgroundImage = (Image)resources.GetObject("btnClose.BackgroundImage");
            btnClose.BackgroundImageLayout = ImageLayout.Stretch;
            btnClose.BackgroundSize = 0;
            btnClose.DisabledImage = null;
            btnClose.EnabledImage = null;
            btnClose.FillColor = Color.Transparent;
            btnClose.FillColor2 = Color.Transparent;
            linerPanel1.SetHorizontalDock(btnClose, LinerPanelHorizontalDock.Right);
            btnClose.Location = new Point(50, 0);
            btnClose.Name = "btnClose";
            btnClose.Size = new Size(150, 36);
            btnClose.Style = ButtonStyle.Normal;
            btnClose.TabIndex = 0;
            btnClose.Text = "||閉じる||";
            btnClose.UseVisualStyleBackColor = true;
            linerPanel1.SetVerticalDock(btnClose, LinerPanelVerticalDock.Fill);
            btnClose.Click += new EventHandler(btnClose_Click);
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(btnClose);
            linerPanel1.Dock = DockStyle.Right;
            linerPanel1.Header.FontSize = 0f;
            linerPanel1.Header.ForeColor = SystemColors.ControlText;
            linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new Point(582, 2);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Size = new Size(200, 36);
            linerPanel1.TabIndex = 1;
            linerPanel1.UnderlineColor = SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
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
            dgv.Columns.AddRange(new DataGridViewColumn[] { clmMacroNo, clmRead, clmWrite, clmFeature });
            dgv.Dock = DockStyle.Fill;
            dgv.DoubleBuffered = true;
            dgv.HideSelection = true;
            dgv.Location = new Point(0, 0);
            mouseOverCellStyle.BackColor = Color.Empty;
            mouseOverCellStyle.ColumnFrozenIgnore = false;
            mouseOverCellStyle.ForeColor = Color.Empty;
            mouseOverCellStyle.RowFrozenIgnore = false;
            mouseOverCellStyle.SelectionBackColor = Color.Empty;
            mouseOverCellStyle.SelectionForeColor = Color.Empty;
            mouseOverCellStyle.Target = DataGridViewMouseOverCellStyleTarget.None;
            dgv.MouseOverCellStyle = mouseOverCellStyle;
            dgv.MultiSelect = false;
            dgv.Name = "dgv";
            dgv.ReadOnlyCellSkip = false;
            dgv.RowHeadersVisible = false;
            dgv.RowTemplate.Height = 25;
            dgv.SelectionMode = DataGridViewSelectionMode.CellSelect;
            dgv.Size = new Size(784, 513);
            sortOption.ValueEmptyIsLast = false;
            dgv.SortOption = sortOption;
            dgv.TabIndex = 0;
            dgv.UseEditMenu = false;
            dgv.VisualStyle = DataGridViewVisualStyle.Standard;
            // 
            // clmMacroNo
            // 
            macroNoCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            clmMacroNo.DefaultCellStyle = macroNoCellStyle;
            clmMacroNo.FillWeight = 50f;
            clmMacroNo.HeaderText = "||マクロ変数番号||";
            clmMacroNo.Name = "clmMacroNo";
            clmMacroNo.ReadOnly = true;
            clmMacroNo.Width = 150;
            // 
            // clmRead
            // 
            readCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            clmRead.DefaultCellStyle = readCellStyle;
            clmRead.FillWeight = 50f;
            clmRead.HeaderText = "||読み取り||";
            clmRead.Name = "clmRead";
            clmRead.ReadOnly = true;
            // 
            // clmWrite
            // 
            writeCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            clmWrite.DefaultCellStyle = writeCellStyle;
            clmWrite.FillWeight = 50f;
            clmWrite.HeaderText = "||書き込み||";
            clmWrite.Name = "clmWrite";
            clmWrite.ReadOnly = true;
            // 
            // clmFeature
            // 
            clmFeature.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            clmFeature.HeaderText = "||機能||";
            clmFeature.Name = "clmFeature";
            clmFeature.ReadOnly = true;
            // 
            // UsingMacroListForm
            // 
            AutoScaleDimensions = new SizeF(9f, 16f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(784, 561);
            Icon = (Icon)resources.GetObject("$this.Icon");
            Name = "UsingMacroListForm";
            Text = "||使用中のマクロ変数一覧||";
            ToolPanelHeight = 40;
            Load += new EventHandler(UsingMacrosForm_Load);
            pnlMenu.ResumeLayout(false);
            pnlMain.ResumeLayout(false);
            linerPanel1.ResumeLayout(false);
            ((ISupportInitialize)dgv).EndInit();
            ResumeLayout(false);
        }

        private record AggInfo(int MacroNo, bool IsRead, bool IsWrite, string Feature);
    }
}
