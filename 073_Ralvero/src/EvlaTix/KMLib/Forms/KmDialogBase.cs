using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Forms
{
    /// <summary>
    /// Base of the viewer's dialogs: pnlTool on top (shown once it holds a control), pnlMain in
    /// the middle, pnlMenu (the OK/Cancel row) at the bottom. ExInfo is what the usage history
    /// records of the dialog.
    /// </summary>
    public class KmDialogBase : DialogBase
    {
        protected Panel pnlTool;
        protected Panel pnlMain;
        protected Panel pnlMenu;

        public KmDialogBase()
        {
            ExInfo = new FormExtensionInfo(this);
            SuspendLayout();
            pnlMain = new Panel { Dock = DockStyle.Fill, Name = "pnlMain" };
            pnlTool = new Panel { Dock = DockStyle.Top, Name = "pnlTool", Height = 40, Visible = false };
            pnlMenu = new Panel { Dock = DockStyle.Bottom, Name = "pnlMenu", Height = 50, Padding = new Padding(8) };
            Controls.Add(pnlMain);
            Controls.Add(pnlTool);
            Controls.Add(pnlMenu);
            pnlTool.ControlAdded += (s, e) => pnlTool.Visible = true;
            ResumeLayout(false);
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public FormExtensionInfo ExInfo { get; }

        [DefaultValue(40)]
        public int ToolPanelHeight
        {
            get => pnlTool.Height;
            set => pnlTool.Height = value;
        }

        private bool _menuPanelVisible = true;

        [DefaultValue(true)]
        public bool MenuPanelVisible
        {
            get => _menuPanelVisible;
            set => pnlMenu.Visible = _menuPanelVisible = value;
        }
    }
}
