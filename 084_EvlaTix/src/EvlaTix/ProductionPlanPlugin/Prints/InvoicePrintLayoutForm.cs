using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.ProductionPlanPlugin.Prints
{
    /// <summary>
    /// One page of the invoice (A4): the machine and range, then PlanCount plans of the sequence's
    /// page, each with its order, client, part, process, counts, dates and its ID as a code.
    /// </summary>
    class InvoicePrintLayoutForm : DrawingForm
    {
        public PrintSeqBase Seq { get; set; }

        /// <summary>Plans a page holds</summary>
        public const int PlanCount = 5;

        public InvoicePrintLayoutForm()
        {
            pnlBase.Paint += PnlBase_Paint;
        }

        private void PnlBase_Paint(object sender, PaintEventArgs e)
        {
            var g = e.Graphics;
            g.ScaleTransform(pnlBase.Width / 600f, pnlBase.Height / 848f);
            var plans = Seq.Plans;
            var pageCount = Math.Max(1, (plans.Items.Count + PlanCount - 1) / PlanCount);
            using (var title = new Font(Font.FontFamily, 16, FontStyle.Bold))
            using (var font = new Font(Font.FontFamily, 8))
            {
                g.DrawString(ResStr(1), title, Brushes.Black, 20, 20);
                g.DrawString($"{ResStr(2)} {Seq.Mc.Name}", font, Brushes.Black, 20, 55);
                g.DrawString($"{ResStr(3)} {plans.Config.DateMin.ToYYYYMMDD()} - {plans.Config.DateMax.ToYYYYMMDD()}", font, Brushes.Black, 20, 70);
                g.DrawString($"{ResStr(4)} {Seq.PageNo} / {pageCount}", font, Brushes.Black, 500, 20);
                var generator = Seq.CreateCodeGenerator();
                generator.Height = 50;
                foreach (var (plan, index) in plans.Items.Skip((Seq.PageNo - 1) * PlanCount).Take(PlanCount).Select((x, i) => (x, i)))
                {
                    var top = 95 + index * 148;
                    g.DrawRectangle(Pens.Black, 20, top, 560, 140);
                    var lines = new[]
                    {
                        $"{ResStr(5)} {plan.Id}    {ResStr(6)} {plan.OrderNo}    {ResStr(7)} {plan.Client}",
                        $"{ResStr(8)} {plan.PartsName}    {ResStr(9)} {plan.PartsNo}    {ResStr(10)} {plan.ProcessName}",
                        $"{ResStr(11)} {plan.Sum.PlanCount}    {ResStr(12)} {plan.Sum.CorrectedFinishCount}    {ResStr(13)} {plan.Sum.NgCount}",
                        $"{ResStr(14)} {(plan.DeliveryDate == default ? "" : plan.DeliveryDate.ToYYYYMMDD())}    {plan.Comment}",
                    };
                    foreach (var (line, no) in lines.Select((x, i) => (x, i)))
                        g.DrawString(line, font, Brushes.Black, 28, top + 8 + no * 18);
                    using (var code = generator.Execute(plan.Id))
                        g.DrawImage(code, 28, top + 84, code.Width * 50f / code.Height, 50);
                }
            }
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("InvoicePrintLayoutView", no);
    }
}
