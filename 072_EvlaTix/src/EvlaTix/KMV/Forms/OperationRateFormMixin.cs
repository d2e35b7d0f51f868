using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    /// <summary>The operating status monitor's grid helpers</summary>
    internal static class Mixin
    {
        /// <summary>Sizes the column to its header and the texts given plus margin (canShrink: also narrower than now)</summary>
        public static void DgvResize(DataGridView dgv, DataGridViewColumn clm, IEnumerable<string> lbls, bool canShrink, int margin) =>
            EvlaTix.KMLib.AnyClass.DgvResize(dgv, clm, lbls, canShrink, margin);

        /// <summary>The collection has a column at the index</summary>
        public static bool ContainsIndex(this DataGridViewColumnCollection cols, int index) => index >= 0 && index < cols.Count;
    }
}
