/*
 * Sets up a single-page portrait barcode print whose document name is resource string 3 followed
 * by Mc.Name; drawing, printing and export come from PrintSeqBase.
 */
using EvlaTix.KMLib;
using Ralvero.Common.UI;

namespace EvlaTix.ProductionPlanPlugin.Prints
{
    class BarcodePrintSeq : PrintSeqBase
    {
        public BarcodePrintSeq( ProductionPlanSeq seq )
            : base(seq)
        {
            Document.DefaultPageSettings.Landscape = false;
        }

        protected override string Name => ResStr(3) + Mc.Name;

        protected override DrawingForm CreateLayoutForm() => new BarcodePrintLayoutForm
        {
            Seq = this,
        };

        /// <summary>
        /// With HasMorePages false, printing and PNG export both stop after page 1. With
        /// IsMultiPage false, the exported file keeps the chosen name with no page suffix.
        /// </summary>
        protected override bool HasMorePages => false;
        protected override bool IsMultiPage => false;

        static string ResStr( int no ) => ViewerPlugin.ResStr.Get("PrintSeq", no);
    }
}
