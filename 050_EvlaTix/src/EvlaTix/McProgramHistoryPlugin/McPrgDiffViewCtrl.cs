/*
 * Displays one program's change as a side-by-side grid: before lines on the left and after lines
 * on the right, each with a row-number column. DrawPrg sizes the grid to the longer side and fills
 * each side in turn. Draw writes every cell's text and background from that line's change type.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.McPrgChangeFuncs;
using static EvlaTix.KMLib.McPrgChangeFuncs.ProgramChangeType;
using static System.Drawing.Color;

namespace EvlaTix.McProgramHistoryPlugin
{
    public partial class McPrgDiffViewCtrl : UserControl
    {
        public McPrgDiffViewCtrl()
        {
            this.InitializeComponent();
            // In the designer, setup stops here, and Gui.Init and ChangeFont are skipped.
            if (ViewerPluginBase.Program.IsDesignMode) return;
            Gui.Init(this);
            this.ChangeFont();
        }

        public void DrawPrg(McPrgChangeDataChild program, int noClmWidth)
        {
            this.capPrgName.Text = program.Name;

            // Example: 5 before lines and 7 after lines give 7 grid rows; on the left, rows 6 and
            // 7 are never written.
            var rows = Math.Max(program.BefoRows.Count, program.AftRows.Count);
            this.dgvPrgDiff.RowCount = rows;

            Draw(this.clmBeforeRowNo, this.clmBeforePrg, program.BefoRows, noClmWidth);
            Draw(this.clmAfterRowNo, this.clmAfterPrg, program.AftRows, noClmWidth);

            this.dgvPrgDiff.ResizeAutoHeight();
        }

        private void Draw(DataGridViewTextBoxColumn noClm
            , DataGridViewTextBoxColumn rowClm
            , List<McPrgChangeDataRow> rows
            , int noClmWidth)
        {
            // A None line shows blank text on dark gray, so padding lines on one side read as
            // gaps.
            void DrawCell(DataGridViewCell cell, ProgramChangeType type, string txt)
            {
                cell.Style.SetBackColors(GetColor(type));
                cell.Value = type == None ? "" : txt;
            }

            // Equal lines keep the default background; an undefined change type throws instead of
            // drawing.
            Color GetColor(ProgramChangeType type) => type switch
            {
                None => Color.FromArgb(64, 64, 64),
                Equal => Color.Empty,
                Delet => DarkRed,
                Add => Color.Green,
                _ => throw new ArgumentOutOfRangeException(nameof(type), type, null)
            };

            // Callers pass one width for both number columns so the two sides stay aligned; a
            // width below the column's minimum (a one-digit row number) is raised to it.
            noClm.Width = Math.Max(noClmWidth, noClm.MinimumWidth);

            // The grid row comes from the line's list position, so the lists must already be
            // aligned; RowNo is shown only as text.
            foreach (var (row, i) in rows.AndIndex())
            {
                DrawCell(this.dgvPrgDiff[noClm, i], row.ChangeType, row.RowNo.ToString());
                DrawCell(this.dgvPrgDiff[rowClm, i], row.ChangeType, row.Row);
            }
        }
    }
}
