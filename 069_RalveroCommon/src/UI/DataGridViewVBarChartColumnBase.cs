using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    // Custom column that uses the custom cell template.
    public abstract class DataGridViewVBarChartColumnBase : DataGridViewChartColumnBase
    {
        /// <summary>
        /// Base for vertical bar columns.
        /// </summary>
        protected DataGridViewVBarChartColumnBase() : base()
        {
        }
    }
}
