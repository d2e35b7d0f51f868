using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMLib
{
    public static partial class AnyClass
    {
        /// <summary>Sizes the column to its header and the texts given plus margin (canShrink: also narrower than now)</summary>
        public static void DgvResize(DataGridView dgv, DataGridViewColumn clm, IEnumerable<string> lbls, bool canShrink, int margin)
        {
            var width = lbls.Concat(new[] { clm.HeaderText }).Select(x => TextRenderer.MeasureText(x ?? "", dgv.Font).Width).DefaultIfEmpty(0).Max() + margin;
            clm.Width = canShrink ? width : Math.Max(clm.Width, width);
        }
    }
}
