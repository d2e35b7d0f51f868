/*
 * Adds two extension methods to a TeeChart ToolsCollection: one removes the tools that match a
 * predicate by handing off to a shared list helper, and one copies the tools into a typed List.
 */
#region Using directives

using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using Steema.TeeChart;
using Steema.TeeChart.Drawing;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;


#endregion

namespace Steema.TeeChart
{
    public static class ToolsCollectionMixIn
    {
        public static void RemoveAll(this ToolsCollection tools, Predicate<Tool> match)
        {
            Ralvero.Common.Data.IListMixIn.RemoveAll<Tool>(tools, match);
        }

        public static List<Tool> ToList(this ToolsCollection tools)
        {
            // ToList builds a new list, so adding or removing items in it leaves the chart's tools
            // unchanged.
            return tools.Cast<Tool>().ToList();
        }
    }
}
