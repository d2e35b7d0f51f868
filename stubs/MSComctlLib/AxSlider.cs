// Stand-in for the MSComctlLib Slider ActiveX control (AxMSComctlLib.AxSlider): a WinForms TrackBar with
// the Slider's names (Min, Max, Change, ClickEvent, Mouse*Event). Its range is 0 to 100 (the designer's
// OcxState property bag is not read).
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace AxMSComctlLib
{
    public class AxSlider : TrackBar
    {
        public AxSlider()
        {
            AutoSize = false;
            Minimum = 0;
            Maximum = 100;
            TickFrequency = 10;
            ValueChanged += (s, e) => Change?.Invoke(this, EventArgs.Empty);
            base.Click += (s, e) => ClickEvent?.Invoke(this, EventArgs.Empty);
            base.MouseDown += (s, e) => MouseDownEvent?.Invoke(this, new ISliderEvents_MouseDownEvent(ButtonOf(e), ShiftOf(), e.X, e.Y));
            base.MouseMove += (s, e) => MouseMoveEvent?.Invoke(this, new ISliderEvents_MouseMoveEvent(ButtonOf(e), ShiftOf(), e.X, e.Y));
            base.MouseUp += (s, e) => MouseUpEvent?.Invoke(this, new ISliderEvents_MouseUpEvent(ButtonOf(e), ShiftOf(), e.X, e.Y));
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public int Min { get { return Minimum; } set { Minimum = value; } }
        public int Max { get { return Maximum; } set { Maximum = value; } }

        public event EventHandler Change;
        public event EventHandler ClickEvent;
        public event ISliderEvents_MouseDownEventHandler MouseDownEvent;
        public event ISliderEvents_MouseMoveEventHandler MouseMoveEvent;
        public event ISliderEvents_MouseUpEventHandler MouseUpEvent;

        // VB6 button and shift masks: 1 left, 2 right, 4 middle; 1 Shift, 2 Ctrl, 4 Alt.
        static short ButtonOf(MouseEventArgs e)
        {
            short b = 0;
            if ((e.Button & MouseButtons.Left) != 0) b |= 1;
            if ((e.Button & MouseButtons.Right) != 0) b |= 2;
            if ((e.Button & MouseButtons.Middle) != 0) b |= 4;
            return b;
        }

        static short ShiftOf()
        {
            Keys k = Control.ModifierKeys;
            short s = 0;
            if ((k & Keys.Shift) != 0) s |= 1;
            if ((k & Keys.Control) != 0) s |= 2;
            if ((k & Keys.Alt) != 0) s |= 4;
            return s;
        }
    }

    public class ISliderEvents_MouseDownEvent : EventArgs
    {
        public short button, shift; public int x, y;
        public ISliderEvents_MouseDownEvent(short button, short shift, int x, int y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }
    public class ISliderEvents_MouseMoveEvent : EventArgs
    {
        public short button, shift; public int x, y;
        public ISliderEvents_MouseMoveEvent(short button, short shift, int x, int y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }
    public class ISliderEvents_MouseUpEvent : EventArgs
    {
        public short button, shift; public int x, y;
        public ISliderEvents_MouseUpEvent(short button, short shift, int x, int y) { this.button = button; this.shift = shift; this.x = x; this.y = y; }
    }
    public delegate void ISliderEvents_MouseDownEventHandler(object sender, ISliderEvents_MouseDownEvent e);
    public delegate void ISliderEvents_MouseMoveEventHandler(object sender, ISliderEvents_MouseMoveEvent e);
    public delegate void ISliderEvents_MouseUpEventHandler(object sender, ISliderEvents_MouseUpEvent e);
}
