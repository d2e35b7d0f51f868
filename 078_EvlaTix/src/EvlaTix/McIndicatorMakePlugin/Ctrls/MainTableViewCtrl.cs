/*
 * Shows indicator info rows from the sequence object in a read-only, single-row-select grid, with
 * a detail config panel docked on the right that is visible only while a row is selected. Init
 * must run before Draw or any grid event, because those use Seq and Form. Draw binds the rows,
 * sizes the columns and reselects a row by id. Selection changes drive the detail panel and notify
 * the form. A right click or a left double click on a data row passes that row's id to the form's
 * menu or edit action.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMLib.Controls;
using EvlaTix.McIndicatorMakePlugin.Forms;
using Ralvero.Common.UI;
using Ralvero.Common.Data;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    public partial class MainTableViewCtrl : UserControl
    {
        private McIndicatorMakeSeq Seq { get; set; }
        private McIndicatorMakeForm Form { get; set; }

        public MainTableViewCtrl()
        {
            InitializeComponent();

            // In design mode this stops right after InitializeComponent, so the font, Gui setup
            // and panel hiding are skipped.
            if (ViewerPluginBase.Program.IsDesignMode) return;

            this.ChangeFont();

            Gui.Init(this);

            // Both stay hidden until a row is selected; dgv_SelectionChanged toggles them.
            splitterContent.Visible = false;
            ctrlConfigView.Visible = false;
        }

        /// <summary>
        /// 初期化
        /// </summary>
        /// <param name="seq"></param>
        public void Init(McIndicatorMakeSeq seq, McIndicatorMakeForm form)
        {
            Seq = seq;
            Form = form;

            ctrlConfigView.Init(seq);
        }

        
        /// <summary>
        /// リセット
        /// </summary>
        public void ResetColumns()
        {
            // Columns come only from McIndicatorInfoColumns.GetInfos, each named by its
            // DisplayProperty, rather than being generated from the bound rows.
            dgv.AutoGenerateColumns = false;
            dgv.Columns.Clear();
            
            McIndicatorInfoColumns.GetInfos()
                .ToList(x => 
                {
                    var col = x.ToColumn(dgv);
                    col.Name = x.DisplayProperty;
                    return col;
                })
                .ForEach(x => dgv.Columns.Add(x));
        }

        /// <summary>
        /// 表示
        /// </summary>
        public void Draw(string selectIndicatorId, SkinCancelableProgressArgs args = null)
        {
            // Cancellation is checked between steps, so an early return can leave the grid bound
            // but not yet resized.
            if (args != null && args.CancellationPending) return;

            dgv.DataSource = Seq.InfoTableRows;
            if (args != null && args.CancellationPending) return;

            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            if (args != null && args.CancellationPending) return;

            // Auto-sized widths are capped at 200; for example, a 350-wide column becomes 200,
            // while a 120-wide one stays 120.
            foreach (DataGridViewColumn c in dgv.Columns) c.Width = Math.Min(c.Width, 200);
            if (args != null && args.CancellationPending) return;

            dgv.Refresh();

            // A null or empty id clears whatever selection the data binding created.
            if (selectIndicatorId.IsNullOrEmpty())
            {
                dgv.ClearSelection();
                return;
            }

            // Takes the first row whose bound item's Id matches; if none matches, the current
            // selection is left unchanged.
            var row = dgv.Rows
                .ToList()
                .FirstOrDefault(x =>
                {
                    return selectIndicatorId == ((x?.DataBoundItem as McIndicatorInfoColumns).Id);
                });

            if (row != null) row.Selected = true;
        }

        public bool HasSelectedRow { get; private set; }

        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            var selectRow = dgv.SelectedRows.ToList().FirstOrDefault();
            try
            {
                // A header click that leaves no selected row is ignored, so the panel keeps its
                // state; the finally block resets the flag even on that return.
                if(selectRow == null && IsClickedHeader) return;
            }
            finally
            {
                IsClickedHeader = false;
            }

            var model = selectRow?.DataBoundItem as McIndicatorInfoColumns;

            HasSelectedRow = model != null;

            //明細表示
            splitterContent.Visible = HasSelectedRow;
            ctrlConfigView.Visible = HasSelectedRow;

            if (model == null)
                ctrlConfigView.Draw(null);
            else
            {
                var info = Seq.GetManageConfig(model.Id);
                ctrlConfigView.Draw(info);
            }
                        
            // The form is notified after every handled change, including a deselection.
            Form.Ctrl_Change();
        }

        private bool IsClickedHeader { get; set; }

        private void dgv_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // A negative index marks a header click; the next SelectionChanged consumes this flag.
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
            {
                IsClickedHeader = true;
                return;
            }

            if (e.Button != MouseButtons.Right) return;

            var row = dgv.Rows[e.RowIndex];

            var model = row?.DataBoundItem as McIndicatorInfoColumns;
            if (model == null) return;

            Form.ShowMenu(model.Id);
        }

        private void dgv_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            if (e.Button != MouseButtons.Left) return;

            var row = dgv.Rows[e.RowIndex];

            var model = row?.DataBoundItem as McIndicatorInfoColumns;
            if (model == null) return;

            Form.Edit(model.Id);
        }

        public string GetSelectedIndicatorId()
        {
            // Returns an empty string, not null, when no bound row is selected.
            return (dgv.SelectedRows.ToList().FirstOrDefault()?.DataBoundItem as McIndicatorInfoColumns)?.Id ?? "";
        }
    }
}
