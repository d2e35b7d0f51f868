using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>Base of the library's dialogs: fixed border, no minimize/maximize box, not in the taskbar, centred on its owner</summary>
    public class DialogBase : Form
    {
        public DialogBase()
        {
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
        }
    }
}
