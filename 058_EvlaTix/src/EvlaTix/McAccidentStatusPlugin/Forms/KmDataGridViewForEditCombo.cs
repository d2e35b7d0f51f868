using EvlaTix.KMLib.Controls;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin.Forms
{
    /// <summary>
    /// Grid where combo box cells skip base begin-edit processing.
    /// </summary>
    class KmDataGridViewForEditCombo : KmDataGridView
    {
        protected override void OnCellBeginEdit(DataGridViewCellCancelEventArgs e)
        {
            if (CurrentCell is DataGridViewComboBoxCell)
            {  // Here, if the cell beginning to be edited is a ComboBoxCell type:
                // Returning without calling base suppresses the CellBeginEdit event and
                // KmDataGridView's begin-edit handling for combo cells.
                return;
            }
            base.OnCellBeginEdit(e);
        }
    }
}
