// Stand-in for the VB6 compatibility library's control arrays (Microsoft.VisualBasic.Compatibility.VB6.*Array):
// only the arrays and events the program uses.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    public class LabelArray : BaseControlArray<Label>
    {
        public LabelArray() { }
        public LabelArray(IContainer Container) : base(Container) { }
    }

    public class GroupBoxArray : BaseControlArray<GroupBox>
    {
        public GroupBoxArray() { }
        public GroupBoxArray(IContainer Container) : base(Container) { }
    }

    public class PictureBoxArray : BaseControlArray<PictureBox>
    {
        public PictureBoxArray() { }
        public PictureBoxArray(IContainer Container) : base(Container) { }
    }

    public class ToolStripMenuItemArray : BaseControlArray<ToolStripMenuItem>
    {
        public ToolStripMenuItemArray() { }
        public ToolStripMenuItemArray(IContainer Container) : base(Container) { }
        public event EventHandler Click;
    }

    public class ButtonArray : BaseControlArray<Button>
    {
        public ButtonArray() { }
        public ButtonArray(IContainer Container) : base(Container) { }
        public event EventHandler Click;
    }

    public class TextBoxArray : BaseControlArray<TextBox>
    {
        public TextBoxArray() { }
        public TextBoxArray(IContainer Container) : base(Container) { }
        public event EventHandler Enter;
        public event EventHandler Leave;
        public event EventHandler TextChanged;
        public event KeyEventHandler KeyDown;
        public event KeyPressEventHandler KeyPress;
        public event MouseEventHandler MouseDown;
    }

    public class RadioButtonArray : BaseControlArray<RadioButton>
    {
        public RadioButtonArray() { }
        public RadioButtonArray(IContainer Container) : base(Container) { }
        public event EventHandler CheckedChanged;
    }

    public class CheckBoxArray : BaseControlArray<CheckBox>
    {
        public CheckBoxArray() { }
        public CheckBoxArray(IContainer Container) : base(Container) { }
        public event EventHandler CheckStateChanged;
    }

    public class TimerArray : BaseControlArray<Timer>
    {
        public TimerArray() { }
        public TimerArray(IContainer Container) : base(Container) { }
        public event EventHandler Tick;
    }

    public class ComboBoxArray : BaseControlArray<ComboBox>
    {
        public ComboBoxArray() { }
        public ComboBoxArray(IContainer Container) : base(Container) { }
        public event EventHandler SelectedIndexChanged;
    }

    public class ListBoxArray : BaseControlArray<ListBox>
    {
        public ListBoxArray() { }
        public ListBoxArray(IContainer Container) : base(Container) { }
        public event EventHandler SelectedIndexChanged;
    }
}
