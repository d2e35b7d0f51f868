using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    // Custom column that uses the custom cell template.
    public abstract class DataGridViewHBarChartColumnBase : DataGridViewChartColumnBase
    {
        /// <summary>
        /// Base for horizontal bar columns.
        /// </summary>
        protected DataGridViewHBarChartColumnBase() : base()
        {
        }
    }
}
