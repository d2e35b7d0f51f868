using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// A titled list of items (SetItems) to check, with a button that asks the owner to get the items again
    /// (GetButtonClick). With IsSingleSelection checking one item clears the others; SelectedIndexes gives the
    /// checked rows; a double click on an item's text raises ItemTextDoubleClick.
    /// </summary>
    public class ItemsGetAndSelectCtrl : UserControl
    {
        readonly Label title = new Label { Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleLeft };
        readonly Button getButton = new Button { Dock = DockStyle.Right, Width = 40, Text = "↻", Name = "btnGet" };
        readonly DataGridView grid = new DataGridView
        {
            Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, AllowUserToResizeRows = false,
            RowHeadersVisible = false, ColumnHeadersVisible = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
        };
        readonly DataGridViewCheckBoxColumn checkColumn = new DataGridViewCheckBoxColumn { FillWeight = 15 };
        readonly DataGridViewTextBoxColumn textColumn = new DataGridViewTextBoxColumn { ReadOnly = true, FillWeight = 85 };

        public event EventHandler GetButtonClick = delegate { };
        public event EventHandler<DataGridViewCellEventArgs> ItemTextDoubleClick = delegate { };

        public ItemsGetAndSelectCtrl()
        {
            grid.Columns.AddRange(checkColumn, textColumn);
            var header = new Panel { Dock = DockStyle.Top, Height = 30 };
            header.Controls.Add(title);
            header.Controls.Add(getButton);
            Controls.Add(grid);
            Controls.Add(header);
            getButton.Click += (s, e) => GetButtonClick(this, e);
            grid.CellDoubleClick += (s, e) =>
            {
                if (e.RowIndex >= 0 && e.ColumnIndex == textColumn.Index) { ItemTextDoubleClick(this, e); }
            };
            grid.CurrentCellDirtyStateChanged += (s, e) => grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
            grid.CellValueChanged += (s, e) =>
            {
                if (IsSingleSelection && e.RowIndex >= 0 && e.ColumnIndex == checkColumn.Index && IsChecked(e.RowIndex))
                {
                    Enumerable.Range(0, ItemCount).Where(i => i != e.RowIndex && IsChecked(i)).ToList().ForEach(i => grid[checkColumn.Index, i].Value = false);
                }
            };
        }

        [Browsable(true), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text { get => title.Text; set => title.Text = value; }

        [DefaultValue(false)]
        public bool IsSingleSelection { get; set; }

        public int ItemCount => grid.RowCount;

        public List<int> SelectedIndexes => Enumerable.Range(0, ItemCount).Where(IsChecked).ToList();

        bool IsChecked(int row) => grid[checkColumn.Index, row].Value is bool b && b;

        /// <summary>Shows the items, none checked</summary>
        public void SetItems(List<string> items)
        {
            grid.Rows.Clear();
            items.ForEach(x => grid.Rows.Add(false, x));
        }

        /// <summary>Checks the rows whose value is true</summary>
        public void SetChecks(List<bool> checks)
        {
            for (int i = 0; i < ItemCount; i++)
            {
                grid[checkColumn.Index, i].Value = i < checks.Count && checks[i];
            }
        }
    }
}
