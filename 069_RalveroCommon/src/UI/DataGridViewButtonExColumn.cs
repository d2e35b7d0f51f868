/*
 * Grid button column whose new cells are cloned from a DataGridViewButtonExCell template.
 */
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    public class DataGridViewButtonExColumn : DataGridViewButtonColumn
    {
        public DataGridViewButtonExColumn() : base()
        {
            CellTemplate = new DataGridViewButtonExCell();
        }
    }
}
