using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using GalleVio;
using GalleVio.McDocuments;

namespace EvlaTix.McDocumentPlugin
{
    /// <summary>
    /// The documents of one kind of the selected machine (McDocumentForm shows one view per kind): its name with
    /// Add, Open and Delete, then the list; a double-click opens a document.
    /// </summary>
    internal class McDocumentInfosView : UserControl
    {
        /// <summary>Seqアクセス</summary>
        public McDocumentSeq Seq { get; set; }

        /// <summary>このビューが表示する書類の種類</summary>
        public McDocumentType Type { get; set; }

        readonly Label lblType = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleLeft, Name = "lblType" };
        readonly KmButton btnAdd = new KmButton { Dock = DockStyle.Right, Width = 100, Name = "btnAdd" };
        readonly KmButton btnOpen = new KmButton { Dock = DockStyle.Right, Width = 100, Name = "btnOpen" };
        readonly KmButton btnDelete = new KmButton { Dock = DockStyle.Right, Width = 100, Name = "btnDelete" };
        readonly DataGridView dgv = new DataGridView
        {
            Dock = DockStyle.Top, Name = "dgv", ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, RowHeadersVisible = false,
            AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, BackgroundColor = SystemColors.Window,
        };

        public McDocumentInfosView()
        {
            var header = new Panel { Dock = DockStyle.Top, Height = 32, Padding = new Padding(0, 2, 0, 2) };
            header.Controls.AddRange(new Control[] { lblType, btnAdd, btnOpen, btnDelete });
            Controls.Add(dgv);
            Controls.Add(header);
            Padding = new Padding(10, 5, 10, 5);
            if (ViewerPluginBase.Program.IsDesignMode) return;

            btnAdd.Text = ResStr(1);
            btnOpen.Text = ResStr(2);
            btnDelete.Text = ResStr(3);
            dgv.Columns.Add("TitleCol", ResStr(4));
            dgv.Columns.Add("CreaterCol", ResStr(5));
            dgv.Columns.Add("DateCol", ResStr(6));
            btnAdd.Click += (s, e) => Seq.Add(Type, FindForm());
            btnOpen.Click += (s, e) => { if (Selected is McDocumentInfo x) Seq.Open(x); };
            btnDelete.Click += (s, e) => { if (Selected is McDocumentInfo x) Seq.Delete(x); };
            dgv.CellDoubleClick += (s, e) => { if (e.RowIndex >= 0) Seq.Open((McDocumentInfo)dgv.Rows[e.RowIndex].Tag); };
            dgv.SelectionChanged += (s, e) => btnOpen.Enabled = btnDelete.Enabled = Selected != null;
        }

        McDocumentInfo Selected => dgv.SelectedRows.Count == 0 ? null : dgv.SelectedRows[0].Tag as McDocumentInfo;

        /// <summary>再描画する: the documents of Type among Seq.Infos</summary>
        public void Draw()
        {
            lblType.Text = Type.Name();
            var infos = Seq.Infos.Where(x => x.Type == Type).ToList();
            dgv.Rows.Clear();
            foreach (var info in infos)
                dgv.Rows[dgv.Rows.Add(info.Title, info.CreaterName, info.CreateDate.ToString("yyyy/MM/dd HH:mm"))].Tag = info;
            dgv.ClearSelection();
            dgv.Height = dgv.ColumnHeadersHeight + dgv.RowTemplate.Height * System.Math.Max(1, infos.Count) + 3;
            Height = dgv.Height + 32 + Padding.Vertical;
            btnOpen.Enabled = btnDelete.Enabled = false;
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McDocumentInfosView), no);
    }
}
