/*
 * Sets up a portrait invoice print that spreads the plan items over as many pages as
 * InvoicePrintLayoutForm.PlanCount requires, with one PNG per page on export.
 */
using EvlaTix.KMLib;
using Ralvero.Common.UI;

namespace EvlaTix.ProductionPlanPlugin.Prints
{
    class InvoicePrintSeq : PrintSeqBase
    {
        public InvoicePrintSeq( ProductionPlanSeq seq )
            : base(seq)
        {
            Document.DefaultPageSettings.Landscape = false;
        }

        protected override string Name => ResStr(4) + Mc.Name;

        protected override DrawingForm CreateLayoutForm() => new InvoicePrintLayoutForm
        {
            Seq = this,
        };

        /// <summary>
        /// The page count is (items - 1) / PlanCount + 1. For example, with PlanCount 10 and 25
        /// items it is 3, so this is true while PageNo is 1 or 2. With no items, -1 / 10 truncates
        /// to 0, which still gives one page.
        /// </summary>
        protected override bool HasMorePages => PageNo < (Plans.Items.Count - 1) / InvoicePrintLayoutForm.PlanCount + 1;
        protected override bool IsMultiPage => true;

        static string ResStr( int no ) => ViewerPlugin.ResStr.Get("PrintSeq", no);
    }
}
