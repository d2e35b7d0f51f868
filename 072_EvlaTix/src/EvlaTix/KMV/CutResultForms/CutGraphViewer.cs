using EvlaTix.KMLib.CutResults;

namespace EvlaTix.KMV.CutResultForms
{
    /// <summary>The cut result screen's graph: a CutGraph set up with the viewer's graph settings</summary>
    public class CutGraphViewer : CutGraph
    {
        /// <summary>Sets the cut drawn, with the viewer's graph settings</summary>
        public new void Init(CutResultSeq seq)
        {
            base.Init(seq);
            Init(this);
        }

        /// <summary>
        /// Sets up a cut graph (also a plug-in's) as the viewer draws it: the trends and colors of the
        /// viewer's graph settings (every trend of the cut when they list none) and the account's length unit.
        /// </summary>
        public static void Init(CutGraph graph)
        {
            var items = new ViewerForPlugin().ConfigGraphItem();
            if (items.Count > 0)
            {
                graph.OverwriteDisplayGraphItemsReference(items);
            }
            graph.GraphLengthUnit = Program.Service.AccountLengthUnit;
        }
    }
}
