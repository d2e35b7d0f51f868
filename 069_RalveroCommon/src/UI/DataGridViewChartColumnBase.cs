using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    // Custom column that uses the custom cell template.
    public abstract class DataGridViewChartColumnBase : DataGridViewTextBoxColumn
    {
        /// <summary>
        /// Base for all chart columns. Each concrete column assigns its own cell template.
        /// </summary>
        protected DataGridViewChartColumnBase() : base()
        {
        }
    }
}
