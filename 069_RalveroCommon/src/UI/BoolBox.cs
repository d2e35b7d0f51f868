/*
 * Two-choice boolean editor for WinForms built from a true and a false radio button on a panel;
 * Value reads the true button, and every check change of that button raises ValueChanged. Layout
 * is recomputed by Draw, which runs when the control, the panel or either button resizes, and when
 * padding, dock, the button texts, ReversArrange or Style change. Style picks halves side by side,
 * halves stacked, or buttons sized to their text at the left, and ReversArrange swaps which button
 * comes first.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using Ralvero.Common.Data;
using System.Drawing;

namespace Ralvero.Common.UI
{
    [DefaultEvent("ValueChanged")]
    [TypeConverter(typeof(CommentPropertyConverter))]
    public partial class BoolBox : UserControl
    {
        private BoolBoxStyle _Style { get; set; }

        /// <summary>
        /// Starts with an empty handler so rbTrue_CheckedChanged can invoke it without a null
        /// check.
        /// </summary>
        public event EventHandler ValueChanged = new EventHandler((a, b) => { });

        /// <summary>
        /// The backing members are set directly rather than through the public setters, so these
        /// assignments request no Draw.
        /// </summary>
        public BoolBox()
        {
            InitializeComponent();
            _ReversArrange = false;
            _Style = BoolBoxStyle.Horizon;
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            Draw();
        }

        protected override void OnPaddingChanged(EventArgs e)
        {
            base.OnPaddingChanged(e);
            Draw();
        }


        protected override void OnDockChanged(EventArgs e)
        {
            base.OnDockChanged(e);
            Draw();
        }

        public bool Value
        {
            get { return rbTrue.Checked; }
            set
            {
                // Returning on an equal value avoids touching the buttons and raising ValueChanged
                // when nothing changes.
                if (Value == value) return;
                // Either way rbTrue flips state in these two lines, so its CheckedChanged raises
                // ValueChanged once.
                rbFalse.Checked = !value;
                rbTrue.Checked = value;
            }
        }

        /// <summary>
        /// Runs when rbTrue is checked and when it is unchecked, so every change of Value, from the
        /// user or from code, reaches ValueChanged.
        /// </summary>
        private void rbTrue_CheckedChanged(object sender, EventArgs e)
        {
            ValueChanged(this, EventArgs.Empty);
        }


        public string TrueText
        {
            get { return rbTrue.Text; }
            // Draw is handed to Property.Set so layout is redone after a text change, since
            // LeftAlign sizes the buttons to their text.
            set { Property.Set(rbTrue.Text, value, v => rbTrue.Text = v, Draw); }
        }

        public string FalseText
        {
            get { return rbFalse.Text; }
            set { Property.Set(rbFalse.Text, value, v => rbFalse.Text = v, Draw); }
        }

        bool _ReversArrange;
        public bool ReversArrange
        {
            get { return _ReversArrange; }
            set { Property.Set(ref _ReversArrange, value, Draw); }
        }


        /// <summary>
        /// Example for a 248×61 panel: Horizon puts the left button at (0,0) and the right at
        /// (124,0), each 124×61; Vertical makes each 248×30 with the right one at y 30, leaving the
        /// odd pixel unused.
        /// </summary>
        void Draw()
        {
            Skin.ExceptionIgnore(() =>
            {
                var LeftAlign = Style == BoolBoxStyle.LeftAlign;
                // In LeftAlign with AutoSize the panel takes this control's own Dock; otherwise it
                // fills the control.
                pnl.Dock = LeftAlign && AutoSize ? Dock : DockStyle.Fill;
                LeftCtl.AutoSize = LeftAlign;
                RightCtl.AutoSize = LeftAlign;

                if (Style == BoolBoxStyle.Horizon)
                {
                    LeftCtl.Location = new Point(0, 0);
                    RightCtl.Location = new Point(pnl.Width / 2, 0);

                    LeftCtl.Size = new Size(pnl.Width / 2, pnl.Height);
                    RightCtl.Size = new Size(pnl.Width / 2, pnl.Height);
                }

                if (Style == BoolBoxStyle.Vertical)
                {
                    LeftCtl.Location = new Point(0, 0);
                    RightCtl.Location = new Point(0, pnl.Height / 2);

                    LeftCtl.Size = new Size(pnl.Width, pnl.Height / 2);
                    RightCtl.Size = new Size(pnl.Width, pnl.Height / 2);
                }

                if (Style == BoolBoxStyle.LeftAlign)
                {
                    if (pnl.Dock == DockStyle.None)
                        pnl.Location = new Point();
                    if (pnl.Dock == DockStyle.None || pnl.Dock.IsHorizontall())
                        pnl.Width = LeftCtl.Width + RightCtl.Width + 8;
                    if (pnl.Dock == DockStyle.None || pnl.Dock.IsVertical())
                        pnl.Height = LeftCtl.Height;

  
                    // Centres each button vertically; with a 16-pixel panel and a 16-pixel button
                    // the top is (16-16)/2 = 0.
                    LeftCtl.Location = new Point(0, (pnl.Height - LeftCtl.Height) / 2);
                    RightCtl.Location = new Point(LeftCtl.Width + 8, (pnl.Height - RightCtl.Height) / 2);
                }

            });
        }



        /// <summary>
        /// With ReversArrange set, rbFalse takes the first position (left or top) instead of
        /// rbTrue.
        /// </summary>
        RadioButton LeftCtl { get { return _ReversArrange ? rbFalse : rbTrue; } }
        RadioButton RightCtl { get { return _ReversArrange ? rbTrue : rbFalse; } }


        /// <summary>
        /// Hidden from the designer and the editor; from LeftAlign, setting false returns early
        /// because IsVertical is already false, while true maps to Vertical and false otherwise
        /// maps to Horizon.
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public bool IsVertical
        {
            get { return Style == BoolBoxStyle.Vertical; }
            set
            {
                if (IsVertical == value)
                    return;
                Style = value ? BoolBoxStyle.Vertical : BoolBoxStyle.Horizon;
                Draw();
            }
        }

        public BoolBoxStyle Style
        {
            get { return _Style; }
            set
            {
                Property.Set(_Style, value, v => _Style = v, Draw);
            }
        }





        private void rb_Resize(object sender, EventArgs e)
        {
            Draw();
        }



        /// <summary>
        /// The same action paints both buttons, each call receiving the button being painted.
        /// </summary>
        public void SetRadioButtonPaintAction(Action<RadioButtonEx, PaintEventArgs> action)
        {
            rbTrue.SetPaintAction(args => action(rbTrue, args));
            rbFalse.SetPaintAction(args => action(rbFalse, args));
        }

        private void pnl_Resize(object sender, EventArgs e)
        {
            Draw();
        }
    }

}
