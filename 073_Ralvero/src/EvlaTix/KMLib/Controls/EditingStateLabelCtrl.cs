using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The label of an editable screen's tool bar that says whether the screen is being edited (white on the
    /// accent colour) or only shown.
    /// </summary>
    public class EditingStateLabelCtrl : UserControl
    {
        readonly Label _label = new Label { Dock = DockStyle.Fill, TextAlign = ContentAlignment.MiddleCenter };
        bool _isEditing;

        public EditingStateLabelCtrl()
        {
            Controls.Add(_label);
            IsEditing = false;
        }

        [DefaultValue(false)]
        public bool IsEditing
        {
            get => _isEditing;
            set
            {
                _isEditing = value;
                _label.Text = App.ResStr.Get(nameof(EditingStateLabelCtrl), value ? 1 : 2);
                _label.BackColor = value ? Gui.AccentColor : Color.Transparent;
                _label.ForeColor = value ? Color.White : Color.Silver;
            }
        }
    }
}
