using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The looks of a KmDataGridView. Standard: header and lines in the theme's colours; Simple:
    /// rows without vertical lines; Flat: no lines and no header border; Dark: the dark theme's
    /// colours whatever the theme. The other members (the union of those the callers name) draw
    /// as Standard.
    /// </summary>
    public enum DataGridViewVisualStyle
    {
        Standard,
        Simple,
        Flat,
        Dark,
        A01, AAA, Aero, AlternatingColumns, AlternatingRowColor, Analysis, Area, Blue, Border, BothSystem, 
        CaptionBar, Cell, CheckList, Classic, Clean, Control, ControlColor, Custom, Default, Edit, 
        Editable, Excel, ExcelLike, Exchange, FillGauge, FilledRoundRect, Gray, IXBERIA_Analysis, Info, 
        Input, Ixberia, Ixberia2015, JalnelorEWS, KeepColorNotSelected, KmLight, Kmc, KomTsu, Koma825, 
        Label, Lavender, Linear, List, Monitor, Multiple, NavigationPane, Normal, Office, Office2007, 
        Office2010Blue, Office2013_Blue, Office2016White, OfficeXP, Plain, ReadOnly1, Report, Resource, 
        RoundWhite, SelectList, SelectionRow, SelsarenVis2021, Showa, Special, StaticText, Step, Style1, 
        Themes, Type2, TypeB, White, WindowsXp, ライン, 
    }

    /// <summary>
    /// The viewer's grid: Ralvero.Common's DataGridViewEx (SortOption, MouseOverCellStyle,
    /// RefreshRows, ScrollAt, SelectRow, cell spans…) with the viewer's VisualStyle and a column
    /// chooser (SelectColumnVisible).
    /// </summary>
    public class KmDataGridView : DataGridViewEx
    {
        private DataGridViewVisualStyle _visualStyle = DataGridViewVisualStyle.Standard;

        public KmDataGridView()
        {
            ApplyVisualStyle();
        }

        /// <summary>Every cell of the grid, row by row</summary>
        public List<DataGridViewCell> ToList() => Rows.Cast<DataGridViewRow>().SelectMany(x => x.Cells.Cast<DataGridViewCell>()).ToList();

        public DataGridViewVisualStyle VisualStyle
        {
            get => _visualStyle;
            set
            {
                _visualStyle = value;
                ApplyVisualStyle();
            }
        }

        /// <summary>Gives the grid the colours and lines of its VisualStyle in the current theme (Gui.Init calls it)</summary>
        public void ApplyVisualStyle()
        {
            bool dark = Gui.DarkMode || _visualStyle == DataGridViewVisualStyle.Dark;
            var back = dark ? Color.FromArgb(41, 46, 52) : SystemColors.Window;
            var fore = dark ? Color.White : SystemColors.ControlText;
            var header = dark ? Color.FromArgb(29, 32, 37) : SystemColors.Control;
            var line = dark ? Color.FromArgb(70, 75, 82) : Color.FromArgb(210, 210, 210);

            EnableHeadersVisualStyles = false;
            BackgroundColor = back;
            GridColor = line;
            DefaultCellStyle.BackColor = back;
            DefaultCellStyle.ForeColor = fore;
            DefaultCellStyle.SelectionBackColor = dark ? Color.FromArgb(0, 151, 251) : SystemColors.Highlight;
            DefaultCellStyle.SelectionForeColor = dark ? Color.White : SystemColors.HighlightText;
            ColumnHeadersDefaultCellStyle.BackColor = header;
            ColumnHeadersDefaultCellStyle.ForeColor = fore;
            ColumnHeadersDefaultCellStyle.SelectionBackColor = header;
            ColumnHeadersDefaultCellStyle.SelectionForeColor = fore;
            RowHeadersDefaultCellStyle.BackColor = header;
            RowHeadersDefaultCellStyle.ForeColor = fore;

            switch (_visualStyle)
            {
                case DataGridViewVisualStyle.Simple:
                    CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal;
                    ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single;
                    break;
                case DataGridViewVisualStyle.Flat:
                    CellBorderStyle = DataGridViewCellBorderStyle.None;
                    ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None;
                    break;
                default:
                    CellBorderStyle = DataGridViewCellBorderStyle.Single;
                    ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single;
                    break;
            }
        }

        /// <summary>Sorts again by the column and direction the rows are sorted by (none: nothing)</summary>
        public void Sort()
        {
            if (SortedColumn != null && SortOrder != SortOrder.None)
                Sort(SortedColumn, SortOrder == SortOrder.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending);
        }

        /// <summary>
        /// Sorts by the column. Mono's grid sorts without raising SortCompare, so there the rows
        /// are put in the order that SortCompare (and with it SortOption) gives, the tied rows
        /// keeping their order (Mono's own sort fails on an empty cell: the order below stands then).
        /// SortCompare's handlers read the rows by their indices before the sort (rows kept on top by
        /// index, as the operating status's day headers), so Mono's order is undone before they compare.
        /// </summary>
        public override void Sort(DataGridViewColumn dataGridViewColumn, ListSortDirection direction)
        {
            var rows = Rows.Cast<DataGridViewRow>().Where(x => !x.IsNewRow).ToList();
            try { base.Sort(dataGridViewColumn, direction); }
            catch (InvalidOperationException) when (Type.GetType("Mono.Runtime") != null && DataSource == null && !VirtualMode) { }
            if (Type.GetType("Mono.Runtime") == null || DataSource != null || VirtualMode) return;
            int sign = direction == ListSortDirection.Ascending ? 1 : -1;
            SetRows(rows);
            SetRows(rows.OrderBy(x => x, Comparer<DataGridViewRow>.Create((r1, r2) => sign * CompareRows(dataGridViewColumn, r1, r2))).ToList());
        }

        /// <summary>Puts the rows in the grid in that order</summary>
        private void SetRows(List<DataGridViewRow> rows)
        {
            if (rows.SequenceEqual(Rows.Cast<DataGridViewRow>().Where(x => !x.IsNewRow))) return;
            Rows.Clear();
            // (Mono may leave a row the cells of columns removed since; a row is added back with one cell a column)
            rows.ForEach(x => { while (x.Cells.Count > Columns.Count) x.Cells.RemoveAt(x.Cells.Count - 1); });
            Rows.AddRange(rows.ToArray());
        }

        private int CompareRows(DataGridViewColumn column, DataGridViewRow row1, DataGridViewRow row2)
        {
            var cell1 = row1.Cells[column.Index];
            var cell2 = row2.Cells[column.Index];
            var e = new DataGridViewSortCompareEventArgs(column, cell1.Value, cell2.Value, row1.Index, row2.Index);
            OnSortCompare(e);
            return e.Handled ? e.SortResult : (SortOption ?? new DataGridViewSortOption()).CompareNormally(cell1, cell2);
        }

        /// <summary>Lets the user pick the visible columns (a list of the column headers)</summary>
        public bool SelectColumnVisible() => SelectColumnVisible(null);

        /// <summary>Lets the user pick the visible columns; afterwards the column autoResizeColIndex fills the rest of the width</summary>
        public bool SelectColumnVisible(int autoResizeColIndex) => SelectColumnVisible(() =>
        {
            if (autoResizeColIndex >= 0 && autoResizeColIndex < Columns.Count)
                Columns[autoResizeColIndex].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
        });

        /// <summary>Lets the user pick the visible columns; afterChanged runs when the choice is taken</summary>
        public bool SelectColumnVisible(Action afterChanged) => SelectColumnVisible(Columns.Cast<DataGridViewColumn>().ToList(), afterChanged);

        /// <summary>Lets the user pick which of the columns are visible (the others stay as they are)</summary>
        public bool SelectColumnVisible(List<DataGridViewColumn> columns, Action afterChanged = null)
        {
            List<DataGridViewColumn> selected;
            using (var form = new KmListSelectForm<DataGridViewColumn>())
            {
                form.Values = columns;
                form.ValueNameSelector = x => x.HeaderText;
                form.MultiSelect = true;
                form.SetSelectedValues(columns.Where(x => x.Visible));
                if (form.ShowDialog(FindForm()) != DialogResult.OK) return false;
                selected = form.GetSelectedValues();
            }
            foreach (var column in columns) column.Visible = selected.Contains(column);
            afterChanged?.Invoke();
            return true;
        }
    }
}
