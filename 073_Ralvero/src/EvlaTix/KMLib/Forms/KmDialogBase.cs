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

        public bool ToolPanelVisible
        {
            get => pnlTool.Visible;
            set => pnlTool.Visible = value;
        }

        private bool _menuPanelVisible = true;

        [DefaultValue(true)]
        public bool MenuPanelVisible
        {
            get => _menuPanelVisible;
            set => pnlMenu.Visible = _menuPanelVisible = value;
        }

        /// <summary>The menu row is shown as MenuPanelVisible says when the dialog loads (a designer may have hidden the panel itself)</summary>
        protected override void OnLoad(System.EventArgs e)
        {
            pnlMenu.Visible = _menuPanelVisible;
            base.OnLoad(e);
        }

        /// <summary>OK and Cancel buttons on the given row: OK closes with OK when check (if any) passes, Cancel with Cancel</summary>
        /// <summary>Enables or disables everything on the dialog (e.g. while it works)</summary>
        public void SetChildControlsEnabled(bool enabled)
        {
            foreach (Control ctl in Controls) ctl.Enabled = enabled;
        }

        protected void AddOkCancel(Panel row, System.Func<bool> check = null)
        {
            var btnOk = new Controls.KmButton { Text = "OK", Dock = DockStyle.Right, Width = 100 };
            var btnCancel = new Controls.KmButton { Text = "Cancel", Dock = DockStyle.Right, Width = 100 };
            row.Controls.Add(btnOk);
            row.Controls.Add(btnCancel);
            btnOk.Click += (s, e) => { if (check?.Invoke() ?? true) { DialogResult = DialogResult.OK; Close(); } };
            btnCancel.Click += (s, e) => { DialogResult = DialogResult.Cancel; Close(); };
        }
    }
}
