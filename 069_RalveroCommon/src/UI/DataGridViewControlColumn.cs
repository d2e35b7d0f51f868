/*
 * Column whose cell template is DataGridViewControlCell, so its cells host controls.
 */
namespace Ralvero.Common.UI
{
    using System.Windows.Forms;

    public class DataGridViewControlColumn : DataGridViewColumn
    {
        public DataGridViewControlColumn() : base(new DataGridViewControlCell())
        {

        }
    }
}
