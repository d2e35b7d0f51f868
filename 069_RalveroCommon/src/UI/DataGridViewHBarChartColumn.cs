namespace Ralvero.Common.UI
{
    // Custom column that uses the custom cell template.
    public class DataGridViewHBarChartColumn : DataGridViewHBarChartColumnBase
    {
        /// <summary>
        /// New cells come from cloning this template.
        /// </summary>
        public DataGridViewHBarChartColumn() : base()
        {
            CellTemplate = new DataGridViewHBarChartCell();
        }
    }
}
