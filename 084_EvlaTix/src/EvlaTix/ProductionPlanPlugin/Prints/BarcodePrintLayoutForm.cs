using Ralvero.Common.UI;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ProductionPlanPlugin.Prints
{
    /// <summary>
    /// The barcode sheet (one A4 page): the machine, then each plan's ID as a code a reader scans
    /// when the plan's pieces are counted, with the plan's part and process beside it.
    /// </summary>
    class BarcodePrintLayoutForm : DrawingForm
    {
        public PrintSeqBase Seq { get; set; }

        /// <summary>Plans a sheet holds</summary>
        public const int PlanCount = 8;

        public BarcodePrintLayoutForm()
        {
            pnlBase.Paint += PnlBase_Paint;
        }

        private void PnlBase_Paint(object sender, PaintEventArgs e)
        {
            var g = e.Graphics;
            // Laid out on the 600 x 848 sheet, scaled with the panel
            g.ScaleTransform(pnlBase.Width / 600f, pnlBase.Height / 848f);
            using (var title = new Font(Font.FontFamily, 16, FontStyle.Bold))
            using (var font = new Font(Font.FontFamily, 9))
            {
                g.DrawString(ResStr(1), title, Brushes.Black, 20, 20);
                g.DrawString(Seq.Mc.Name, font, Brushes.Black, 20, 55);
                var generator = Seq.CreateCodeGenerator();
                generator.Height = 70;
                generator.CanDrawText = true;
                foreach (var (plan, index) in Seq.Plans.Items.Take(PlanCount).Select((x, i) => (x, i)))
                {
                    var top = 90 + index * 92;
                    using (var code = generator.Execute(plan.Id))
                    {
                        var width = code.Width * 70f / code.Height;
                        g.DrawImage(code, 20, top, width, 70);
                    }
                    g.DrawString($"{ResStr(2)} {plan.PartsName} {plan.PartsNo}", font, Brushes.Black, 330, top + 10);
                    g.DrawString($"{ResStr(3)} {plan.ProcessName}", font, Brushes.Black, 330, top + 35);
                }
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(BarcodePrintLayoutForm), no);
    }
}
