namespace Ralvero.Common.UI
{
    // Custom column that uses the custom cell template.
    public class DataGridViewLineChartColumn : DataGridViewChartColumnBase
    {
        /// <summary>
        /// New cells come from cloning this template.
        /// </summary>
        public DataGridViewLineChartColumn() : base()
        {
            CellTemplate = new DataGridViewLineChartCell();
        }
    }
}
