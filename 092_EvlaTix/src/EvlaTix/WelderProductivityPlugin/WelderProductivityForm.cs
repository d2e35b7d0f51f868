using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;

namespace EvlaTix.WelderProductivityPlugin
{
    /// <summary>
    /// 溶接生産性分析機能 画面: the conditions on the left (WelderProductivityConfigEditor), «Search», and the results grid
    /// (a row per welder, part and process, coloured by the thresholds); «Excel», «Image» and «Columns» above it; a row's
    /// double click shows its alarm history
    /// </summary>
    internal class WelderProductivityForm : MdiChildFormBase
    {
        WelderProductivitySeq Seq { get; }
        readonly WelderProductivityConfigEditor editor = new WelderProductivityConfigEditor { Dock = DockStyle.Fill, Name = "editor" };
        readonly KmDataGridView dgv = new KmDataGridView
        {
            Dock = DockStyle.Fill, Name = "dgv", ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersVisible = false,
        };

        public WelderProductivityForm(WelderProductivitySeq seq)
        {
            Seq = seq;
            Name = nameof(WelderProductivityForm);
            Text = ResStr(1);
            ConfigTitle = ResStr(2);
            ConfigPanelWidth = 400;
            Size = new Size(1200, 700);
            editor.Seq = seq;
            editor.Init();
            editor.ConfigToCtl();
            pnlConfig.Controls.Add(editor);
            pnlConfigTool.Controls.Add(Button("btnSearch", 3, (s, e) => Search()));
            var x = 4;
            foreach (var (name, no, click) in new (string, int, EventHandler)[]
            {
                ("btnExcel", 4, (s, e) => Output(() => Seq.Results.OutputExcel(this, Seq))),
                ("btnImage", 5, (s, e) => Output(() => Seq.Results.OutputImage(dgv))),
                ("btnColumns", 6, (s, e) => SelectColumns()),
            })
            {
                var button = Button(name, no, click);
                button.Left = x;
                x += button.Width + 4;
                pnlTool.Controls.Add(button);
            }
            pnlMain.Controls.Add(dgv);
            dgv.CellDoubleClick += (s, e) =>
            {
                if (e.RowIndex >= 0) Skin.ExceptionMsg(() => Seq.Results.ShowAlarmHistoryForm((WelderProductivityResult)dgv.Rows[e.RowIndex].Tag));
            };
        }

        public override string MenuId => ViewerPlugin.MenuId;

        static Button Button(string name, int no, EventHandler click)
        {
            var button = new Button { Name = name, Text = ResStr(no), Size = new Size(110, 36), Top = 4, Left = 4 };
            button.Click += click;
            return button;
        }

        /// <summary>Takes the conditions from the editor, searches and draws the results</summary>
        public void Search()
        {
            editor.CtlToConfig();
            if (Seq.Search()) Draw();
        }

        /// <summary>The results, a row each, in the columns shown</summary>
        public void Draw()
        {
            dgv.Rows.Clear();
            dgv.Columns.Clear();
            var columns = Seq.Columns;
            foreach (var col in columns)
            {
                var i = dgv.Columns.Add("clm" + col.DisplayProperty, col.Header);
                dgv.Columns[i].DefaultCellStyle.Format = col.Format;
                dgv.Columns[i].SortMode = DataGridViewColumnSortMode.NotSortable;
            }
            foreach (var result in Seq.Results)
            {
                var row = dgv.Rows[dgv.Rows.Add(columns.Select(x => (object)result.GetValue(x)).ToArray())];
                row.Tag = result;
                foreach (var (col, i) in columns.Select((c, i) => (c, i)).Where(x => x.c.ValueType != null))
                {
                    row.Cells[i].Style.BackColor = Seq.GetThreshold(col.ValueType.Value).GetColor(Convert.ToDouble(result.GetValue(col)), col.ValueType.Value, false);
                }
            }
        }

        void Output(System.Action output)
        {
            Skin.ExceptionMsg(() =>
            {
                if (Seq.Results.Count == 0) EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(7));
                output();
            });
        }

        /// <summary>Picks the grid's columns; the choice is kept in the settings</summary>
        void SelectColumns()
        {
            var form = new KmListSelectForm<WelderProductivityGridDisplayInfo>
            {
                Values = Seq.AllColumns.Where(x => x.IsDetail.Not()).ToList(),
                ValueNameSelector = x => x.Header,
                MultiSelect = true,
            };
            form.SetSelectedValues(Seq.Columns);
            if (form.ShowDialogAndDispose(this).IsNotOk()) return;
            var selected = form.GetSelectedValues();
            Seq.Config.ClmDisplayInfo = form.Values.ToDictionary(x => x.DisplayProperty, x => selected.Contains(x));
            ViewerPlugin.Config.WelderProductivity.ClmDisplayInfo = Seq.Config.ClmDisplayInfo;
            Draw();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(WelderProductivityForm), no);
    }
}
