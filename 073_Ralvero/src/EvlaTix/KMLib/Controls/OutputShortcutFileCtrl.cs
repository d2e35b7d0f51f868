using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The "save a shortcut file of this screen" button: clicking it raises OutputShortcut (the
    /// screen writes the file). TextVisible shows the caption beside the icon; FlatButtonEnabled
    /// draws the button flat.
    /// </summary>
    public class OutputShortcutFileCtrl : UserControl
    {
        private readonly KmButton btnOutput = new KmButton
        {
            Dock = DockStyle.Fill,
            Text = "ショートカット出力",
            TextImageRelation = TextImageRelation.ImageBeforeText,
            UseVisualStyleBackColor = true,
        };
        private bool _textVisible = true;

        public event EventHandler OutputShortcut = delegate { };

        public OutputShortcutFileCtrl()
        {
            Size = new Size(150, 30);
            Controls.Add(btnOutput);
            btnOutput.Click += (s, e) => OutputShortcut(this, EventArgs.Empty);
        }

        [DefaultValue(true)]
        public bool TextVisible
        {
            get => _textVisible;
            set
            {
                _textVisible = value;
                btnOutput.Text = value ? "ショートカット出力" : "";
            }
        }

        [DefaultValue(false)]
        public bool FlatButtonEnabled
        {
            get => btnOutput.FlatStyle == FlatStyle.Flat;
            set
            {
                btnOutput.FlatStyle = value ? FlatStyle.Flat : FlatStyle.Standard;
                btnOutput.FlatAppearance.BorderSize = value ? 0 : 1;
            }
        }

        /// <summary>Clicks the button from code</summary>
        public void PerformClick() => btnOutput.PerformClick();
    }
}
