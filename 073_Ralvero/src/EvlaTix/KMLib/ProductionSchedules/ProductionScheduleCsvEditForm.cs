using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.ProductionSchedules
{
    /// <summary>
    /// The production schedule CSVs on the server: picks one (SelectedItem, on OK), or, in the edit mode, renames their
    /// schedules and deletes them (saved on OK)
    /// </summary>
    public class ProductionScheduleCsvEditForm : KmDialogBase
    {
        private readonly bool _isEditMode;
        private readonly List<ProductionScheduleCsvInfo> _items;
        private readonly List<ProductionScheduleCsvInfo> _deleted = new List<ProductionScheduleCsvInfo>();
        private readonly DataGridView dgv = new DataGridView { Dock = DockStyle.Fill, Name = "dgv", AllowUserToAddRows = false, AllowUserToDeleteRows = false, MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersVisible = false };

        public ProductionScheduleCsvEditForm(bool isEditMode, bool isMultiSelect)
        {
            _isEditMode = isEditMode;
            Text = isEditMode ? ResStr(1) : ResStr(2);
            Width = 640;
            Height = 420;
            dgv.MultiSelect = isMultiSelect;
            dgv.Columns.Add("clmCsvName", ResStr(3));
            dgv.Columns.Add("clmScheduleName", ResStr(4));
            dgv.Columns.Add("clmUpdateDate", ResStr(5));
            dgv.Columns.OfType<DataGridViewColumn>().ForEach(x => x.ReadOnly = true);
            dgv.Columns["clmScheduleName"].ReadOnly = !isEditMode;
            dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
            pnlMain.Controls.Add(dgv);
            if (isEditMode)
            {
                var btnDelete = new Controls.KmButton { Text = ResStr(6), Dock = DockStyle.Left, Width = 100, Name = "btnDelete" };
                btnDelete.Click += (s, e) => DeleteSelected();
                pnlMenu.Controls.Add(btnDelete);
            }
            AddOkCancel(pnlMenu, Save);
            dgv.CellDoubleClick += (s, e) => { if (!_isEditMode && e.RowIndex >= 0 && Save()) { DialogResult = DialogResult.OK; Close(); } };

            _items = PluginHost.Service.GetProductionScheduleCsvInfos().OrderByDescending(x => x.UpdateDate).ToList();
            foreach (var item in _items)
            {
                var i = dgv.Rows.Add(item.CsvName, item.IsAutoUploadData ? ProductionScheduleCsvInfo.AutoScheduleDisplayName : item.ScheduleName, item.UpdateDate.ToString("yyyy/MM/dd HH:mm"));
                dgv.Rows[i].Tag = item;
            }
        }

        /// <summary>The picked schedule after OK, else null</summary>
        public ProductionScheduleCsvInfo SelectedItem { get; private set; }

        private void DeleteSelected()
        {
            foreach (var row in dgv.SelectedRows.OfType<DataGridViewRow>().ToList())
            {
                _deleted.Add((ProductionScheduleCsvInfo)row.Tag);
                dgv.Rows.Remove(row);
            }
        }

        private bool Save()
        {
            if (!_isEditMode)
            {
                SelectedItem = dgv.SelectedRows.OfType<DataGridViewRow>().FirstOrDefault()?.Tag as ProductionScheduleCsvInfo;
                return SelectedItem != null;
            }
            var edited = new List<ProductionScheduleCsvInfo>();
            foreach (DataGridViewRow row in dgv.Rows)
            {
                var item = (ProductionScheduleCsvInfo)row.Tag;
                var name = row.Cells["clmScheduleName"].Value?.ToString() ?? "";
                if (item.IsAutoUploadData || name == item.ScheduleName)
                    continue;
                item.ScheduleName = name;
                edited.Add(item);
            }
            if (edited.Any())
                PluginHost.Service.UpdateProductionScheduleCsvInfos(edited);
            if (_deleted.Any())
                PluginHost.Service.DeleteProductionScheduleCsvInfos(_deleted);
            return true;
        }

        private static string ResStr(int no) => App.ResStr.Get(nameof(ProductionScheduleCsvEditForm), no);
    }
}
