using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalleVio.CraneInspections;
using Ralvero.Common.Data;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The page of a crane inspection's PDF (A4, portrait): the machine, the inspection's date, inspector, rated load
    /// and judgement counts, then a line per inspected item. DrawToGraphics draws it onto a graphics of any A4 size.
    /// </summary>
    internal class CraneInspactionPdfLayoutForm : Form
    {
        /// <summary>The page's size in the units the layout is drawn in (A4's 1 : √2)</summary>
        private static readonly SizeF PageSize = new SizeF(800, 1131);

        private readonly CraneInspectionPdfSeq seq;

        public CraneInspactionPdfLayoutForm(CraneInspectionPdfSeq seq)
        {
            this.seq = seq;
            ClientSize = Size.Round(PageSize);
            Text = ResStr(1);
        }

        /// <summary>Draws the page, scaled to the graphics' whole clip (the bitmap the page is drawn on)</summary>
        public void DrawToGraphics(Graphics g)
        {
            var bounds = g.VisibleClipBounds;
            g.ScaleTransform(bounds.Width / PageSize.Width, bounds.Height / PageSize.Height);
            g.Clear(Color.White);
            var insp = seq.Insp;
            using (var title = new Font(FontFamily.GenericSansSerif, 22, FontStyle.Bold, GraphicsUnit.Pixel))
            using (var font = new Font(FontFamily.GenericSansSerif, 13, GraphicsUnit.Pixel))
            {
                g.DrawString(ResStr(1), title, Brushes.Black, 40, 40);
                var y = 100f;
                foreach (var (no, value) in new[]
                {
                    (2, insp.EquipmentName.IsNullOrEmpty() ? insp.McId : insp.EquipmentName),
                    (10, insp.InspectionDate.ToString("yyyy/MM/dd")),
                    (11, insp.Inspector),
                    (12, seq.RatedLoad),
                    (13, insp.OkCount.ToString()),
                    (14, insp.GrayCount.ToString()),
                    (15, insp.NgCount.ToString()),
                })
                {
                    g.DrawString(ResStr(no), font, Brushes.Black, 40, y);
                    g.DrawString(value, font, Brushes.Black, 220, y);
                    y += 24;
                }

                // The items: number, judgement, defect, action, person
                var xs = new[] { 40f, 120f, 220f, 450f, 680f };
                y += 20;
                var headers = new[] { 16, 17, 18, 19, 20 };
                for (var i = 0; i < xs.Length; i++) g.DrawString(ResStr(headers[i]), font, Brushes.Black, xs[i], y);
                g.DrawLine(Pens.Black, 40, y + 20, PageSize.Width - 40, y + 20);
                foreach (var item in insp.Detail.Items.Where(x => y < PageSize.Height - 60))
                {
                    y += 24;
                    var values = new[] { item.Id, item.Judge.Name(), item.Defect, item.Action, item.Person };
                    for (var i = 0; i < xs.Length; i++)
                        g.DrawString(values[i], font, Brushes.Black, new RectangleF(xs[i], y, (i + 1 < xs.Length ? xs[i + 1] : PageSize.Width - 40) - xs[i], 22));
                }
            }
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(CraneInspactionPdfLayoutForm), no);
    }
}
