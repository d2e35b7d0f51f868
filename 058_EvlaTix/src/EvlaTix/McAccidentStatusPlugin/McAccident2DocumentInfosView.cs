/*
 * Shows one document type as a section: a caption with the type's name, that type's documents from
 * Seq.DispDocsDict sorted by title, a placeholder label when there are none, and an add button.
 * Each document row is a McAccident2DocumentInfoView created through DocViews inside pnlDocs.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.McAccidentStatus;
using GalleVio.McAccidentStatus2;
using System.Linq;
using System.Windows.Forms;
using static EvlaTix.KMLib.Controls.Gui;

namespace EvlaTix.McAccidentStatusPlugin
{
    public partial class McAccident2DocumentInfosView : UserControl
    {
        public McAccident2DocsEditSeq Seq { get; set; }
        public McAccident2DocumentType Type { get; set; }
        ControlList<McAccident2DocumentInfoView> DocViews { get; }

        public McAccident2DocumentInfosView()
        {
            InitializeComponent();
            // なぜかデザイナーで往生の取り消しをしても最小サイズが残ってしまうため。
            this.MinimumSize = new System.Drawing.Size(0, 0);

            DocViews = new ControlList<McAccident2DocumentInfoView>(pnlDocs);

            // Reads Seq when each row is created, so Init must run before Draw adds rows.
            DocViews.CtlInitMathod = x =>
            {
                Gui.Init(x);
                x.ChangeFont();
                x.RefreshTabIndex();
                x.Dock = DockStyle.Top;
                x.Height = 40;
                x.Init(Seq);
            };

            btnAdd.Text = ResStr(1);
            lblNothing.Text = ResStr(2);
        }

        public void Init(McAccident2DocsEditSeq seq)
        {
            Seq = seq;
        }

        public void Draw()
        {
            capName.Text = Type.Name();
            var docs = Seq.DispDocsDict[Type].OrderBy(x => x.Title).ToList();
            lblNothing.Visible = docs.IsNullOrEmpty();

            DocViews.Resize(docs.Count);

            // Sorted titles A, B, C are paired in reverse, so the first row shows C.
            foreach (var (e, y) in docs.AsEnumerable().Reverse().Zip(DocViews))
            {
                y.Info = e;
                y.Draw();
            }

            // The add button hides once the count reaches the type's limit, e.g. 3 documents with
            // MaxCount 3.
            btnAdd.Visible = docs.Count < Type.MaxCount();
        }

        private void btnAdd_Click(object sender, System.EventArgs e)
        {
            // Passes this control and its type to Seq; no redraw happens here.
            Seq?.Add(this, Type);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McAccident2DocumentInfosView), no);
    }
}
