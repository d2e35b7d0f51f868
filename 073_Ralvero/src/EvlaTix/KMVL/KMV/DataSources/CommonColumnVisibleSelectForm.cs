using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>The grid column kit: a grid column made from a column's display information</summary>
    public partial class GridDisplayInfo
    {
        /// <summary>A column of type T with this header, wide enough for the header in font</summary>
        public T ToDgvColumn<T>(Font font, bool readOnly) where T : DataGridViewColumn, new()
        {
            var column = new T { Name = DisplayProperty, DataPropertyName = DisplayProperty, HeaderText = Header, ReadOnly = readOnly };
            column.DefaultCellStyle.Format = Format;
            column.Width = Width > 0 ? Width : TextRenderer.MeasureText(Header ?? "", font).Width + 24;
            return column;
        }
        /// <summary>A text column of dgv bound to the column's property, with its header, format and width</summary>
        public DataGridViewTextBoxColumn ToTextBoxColumn(DataGridView dgv)
        {
            var column = new DataGridViewTextBoxColumn
            {
                Name = DisplayProperty,
                DataPropertyName = DisplayProperty,
                HeaderText = Header,
                SortMode = DataGridViewColumnSortMode.Automatic,
            };
            column.DefaultCellStyle.Format = Format;
            if (Width > 0) column.Width = Width;
            return column;
        }
    }

    /// <summary>The column visibility dialog: a check box per column, the shown ones checked</summary>
    public class CommonColumnVisibleSelectForm : KmDialogBase
    {
        private readonly CheckedListBox list = new CheckedListBox { Dock = DockStyle.Fill, CheckOnClick = true };

        private CommonColumnVisibleSelectForm()
        {
            Text = "Columns";
            Size = new Size(360, 520);
            pnlMain.Controls.Add(list);
            MenuPanelVisible = true;
            AddOkCancel(pnlMenu);
        }

        /// <summary>
        /// Lets the user pick the shown columns of columns (withDetail: the detail columns offered too);
        /// the picked property names, or null when cancelled.
        /// </summary>
        public static bool SelectAndReflectSettingsWithOk(IWin32Window owner, List<GridDisplayInfo> columns, Dictionary<string, bool> visibles)
        {
            // A column missing from visibles is shown
            var picked = Select(owner, columns, new HashSet<string>(columns.Select(x => x.DisplayProperty).Where(x => visibles.TryGetValue(x, out var v) ? v : true)), true);
            if (picked == null) return false;
            foreach (var column in columns) visibles[column.DisplayProperty] = picked.Contains(column.DisplayProperty);
            return true;
        }

        /// <summary>
        /// Lets the user pick the shown columns (SelectAndReflectSettingsWithOk: into visibles, false when cancelled)
        /// </summary>
        public static HashSet<string> Select(IWin32Window owner, List<GridDisplayInfo> columns, HashSet<string> selected, bool withDetail)
        {
            using var form = new CommonColumnVisibleSelectForm();
            var offered = columns.GroupBy(x => x.DisplayProperty).Select(x => x.First()).ToList();
            // The columns themselves are the items (shown by their header): equal headers stay apart
            form.list.DisplayMember = nameof(GridDisplayInfo.Header);
            foreach (var column in offered) form.list.Items.Add(column, selected.Contains(column.DisplayProperty));
            if (form.ShowDialog(owner) != DialogResult.OK) return null;
            return new HashSet<string>(Enumerable.Range(0, form.list.Items.Count).Where(form.list.GetItemChecked).Select(i => offered[i].DisplayProperty));
        }
    }
}
