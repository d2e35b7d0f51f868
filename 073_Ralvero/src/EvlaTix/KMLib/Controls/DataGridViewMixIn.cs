using System.Windows.Forms;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>The viewer's grid helpers</summary>
    public static class DataGridViewMixIn
    {
        /// <summary>Gives a viewer grid's columns, added after it was built, its visual style</summary>
        public static void Init(DataGridView dgv)
        {
            if (dgv is KmDataGridView grid) grid.VisualStyle = grid.VisualStyle;
        }
    }
}
