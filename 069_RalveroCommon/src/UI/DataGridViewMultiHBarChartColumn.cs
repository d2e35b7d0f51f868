namespace Ralvero.Common.UI
{
    // Custom column that uses the custom cell template.
    public class DataGridViewMultiHBarChartColumn : DataGridViewHBarChartColumnBase
    {
        /// <summary>
        /// New cells come from cloning this template.
        /// </summary>
        public DataGridViewMultiHBarChartColumn() : base()
        {
            CellTemplate = new DataGridViewMultiHBarChartCell();
        }
    }
}
