namespace Ralvero.Common.UI
{
    // Custom column that uses the custom cell template.
    public class DataGridViewVBarChartColumn : DataGridViewVBarChartColumnBase
    {
        /// <summary>
        /// New cells come from cloning this template.
        /// </summary>
        public DataGridViewVBarChartColumn() : base()
        {
            CellTemplate = new DataGridViewVBarChartCell();
        }
    }
}
