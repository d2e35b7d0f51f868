using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// A row (or column) of step names for a wizard: the first MaxNo of Names show, numbered from
    /// 1; step No stands out in the accent colour, the steps before it are done, the later ones grey.
    /// </summary>
    public abstract class StepLabelsBase : FlowLayoutPanel
    {
        private List<string> _names = new List<string>();
        private int _no = 1;
        private int _maxNo = -1;

        protected StepLabelsBase(bool horizontal)
        {
            FlowDirection = horizontal ? FlowDirection.LeftToRight : FlowDirection.TopDown;
            WrapContents = false;
            DoubleBuffered = true;
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public List<string> Names
        {
            get => _names;
            set { _names = value ?? new List<string>(); Draw(); }
        }

        /// <summary>The current step, from 1</summary>
        [DefaultValue(1)]
        public int No
        {
            get => _no;
            set { _no = value; Draw(); }
        }

        /// <summary>How many steps show (negative: all names)</summary>
        [DefaultValue(-1)]
        public int MaxNo
        {
            get => _maxNo;
            set { _maxNo = value; Draw(); }
        }

        /// <summary>Sets the names and the current step at once</summary>
        public void Set(IEnumerable<string> names, int no)
        {
            _names = names?.ToList() ?? new List<string>();
            _no = no;
            Draw();
        }

        /// <summary>The labels now shown, in step order</summary>
        public IReadOnlyList<Label> Labels => Controls.OfType<Label>().ToList();

        protected abstract Size LabelSize { get; }

        protected void Draw()
        {
            var count = _maxNo < 0 ? _names.Count : System.Math.Min(_maxNo, _names.Count);
            SuspendLayout();
            while (Controls.Count > count) Controls[Controls.Count - 1].Dispose();
            while (Controls.Count < count)
                Controls.Add(new Label { AutoSize = false, TextAlign = ContentAlignment.MiddleCenter, Margin = new Padding(1) });
            for (int i = 0; i < count; i++)
            {
                var label = (Label)Controls[i];
                int no = i + 1;
                label.Text = $"{no}. {_names[i]}";
                label.Size = LabelSize;
                label.BackColor = no == _no ? Gui.AccentColor : no < _no ? Gui.LightBackColor : Gui.DarkBackColor;
                label.ForeColor = no == _no ? Color.White : no < _no ? Gui.TextColor : Gui.GrayTextColor;
            }
            ResumeLayout();
        }
    }

    /// <summary>The steps side by side (LabelWidth: each label's width)</summary>
    public class HStepLabels : StepLabelsBase
    {
        private int _labelWidth = 120;

        public HStepLabels() : base(true) { }

        [DefaultValue(120)]
        public int LabelWidth
        {
            get => _labelWidth;
            set { _labelWidth = value; Draw(); }
        }

        protected override Size LabelSize => new Size(_labelWidth, System.Math.Max(20, Height - 2));
    }

    /// <summary>The steps one below the other (LabelHeight: each label's height)</summary>
    public class VStepLabels : StepLabelsBase
    {
        private int _labelHeight = 30;

        public VStepLabels() : base(false) { }

        [DefaultValue(30)]
        public int LabelHeight
        {
            get => _labelHeight;
            set { _labelHeight = value; Draw(); }
        }

        protected override Size LabelSize => new Size(System.Math.Max(20, Width - 2), _labelHeight);
    }
}
