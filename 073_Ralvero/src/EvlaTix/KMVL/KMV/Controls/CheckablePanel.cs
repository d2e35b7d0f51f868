using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.Controls
{
    /// <summary>
    /// A condition of the history search editor: a title check box (the condition is used when it is
    /// checked) above its content (the controls put into it). A change raises CtlChange.
    /// </summary>
    public class CheckablePanel : ConfigCtlBase
    {
        protected CheckBox TitleCheckBox { get; } = new CheckBox { AutoSize = true, Dock = DockStyle.Top };

        public CheckablePanel()
        {
            Padding = new Padding(0, 22, 0, 0);
            Controls.Add(TitleCheckBox);
            TitleCheckBox.CheckedChanged += (s, e) => OnCtlChange(true);
        }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            TitleCheckBox.SetBounds(0, 0, Width, 22);
        }

        public bool TitleChecked { get => TitleCheckBox.Checked; set => TitleCheckBox.Checked = value; }

        [DefaultValue(true)]
        public bool TitleCheckBoxVisible { get => TitleCheckBox.Enabled; set => TitleCheckBox.Enabled = value; }

        [Browsable(true), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text { get => TitleCheckBox.Text; set => TitleCheckBox.Text = value; }

        /// <summary>Adds a content control below the title</summary>
        protected void AddContent(Control ctl)
        {
            ctl.Dock = DockStyle.Top;
            Controls.Add(ctl);
            ctl.BringToFront();
        }
    }
}
