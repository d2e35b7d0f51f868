using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>Event data of a MultiTrackBar's Scroll: the thumb moved</summary>
    public class TrackBarScrollEventArgs : EventArgs
    {
        public TrackBarScrollEventArgs(MultiTrackBarItem item)
        {
            Item = item;
        }

        public MultiTrackBarItem Item { get; }
    }

    /// <summary>One thumb of a MultiTrackBar</summary>
    public class MultiTrackBarItem
    {
        private readonly MultiTrackBar _owner;
        private double _value;

        internal MultiTrackBarItem(MultiTrackBar owner)
        {
            _owner = owner;
        }

        /// <summary>The value, kept within the bar's range and on its steps</summary>
        public double Value
        {
            get => _value;
            set
            {
                _value = _owner.Validate(value);
                _owner.Invalidate();
            }
        }

        /// <summary>Whether the value shows in a popup while the thumb is dragged</summary>
        public bool CanUsePopupLabel { get; set; } = true;
    }

    /// <summary>
    /// A track bar with ItemCount thumbs (First, Second, …) on one Minimum..Maximum scale with
    /// Step; dragging a thumb raises Scroll.
    /// </summary>
    public class MultiTrackBar : Control
    {
        private const int ThumbWidth = 10;
        private readonly List<MultiTrackBarItem> _items = new List<MultiTrackBarItem>();
        private double _minimum, _maximum = 10, _step = 1;
        private MultiTrackBarItem _dragging;
        private readonly PopupLabel _popup = new PopupLabel { FontSize = 9 };

        public MultiTrackBar()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            ItemCount = 1;
        }

        public event EventHandler<TrackBarScrollEventArgs> Scroll = (s, e) => { };

        public IReadOnlyList<MultiTrackBarItem> Items => _items;
        public MultiTrackBarItem First => _items[0];
        public MultiTrackBarItem Second => _items[1];

        [DefaultValue(1)]
        public int ItemCount
        {
            get => _items.Count;
            set
            {
                while (_items.Count < Math.Max(1, value)) _items.Add(new MultiTrackBarItem(this) { Value = _minimum });
                while (_items.Count > Math.Max(1, value)) _items.RemoveAt(_items.Count - 1);
                Invalidate();
            }
        }

        public double Minimum { get => _minimum; set { _minimum = value; Revalidate(); } }
        public double Maximum { get => _maximum; set { _maximum = value; Revalidate(); } }
        public double Step { get => _step; set { _step = value; Revalidate(); } }

        public void SetRange<T>(Range<T> range) where T : struct, IComparable<T>
        {
            _minimum = Convert.ToDouble(range.Min);
            _maximum = Convert.ToDouble(range.Max);
            if (range.Step.HasValue) _step = Convert.ToDouble(range.Step.Value);
            Revalidate();
        }

        private void Revalidate()
        {
            foreach (var item in _items) item.Value = item.Value;
            Invalidate();
        }

        internal double Validate(double value)
        {
            value = Math.Max(_minimum, Math.Min(_maximum, value));
            if (_step > 0) value = Math.Min(_maximum, _minimum + Math.Round((value - _minimum) / _step) * _step);
            return value;
        }

        private int Track => Math.Max(1, ClientSize.Width - ThumbWidth);

        private int ValueToX(double value) => _maximum > _minimum ? (int)Math.Round((value - _minimum) / (_maximum - _minimum) * Track) + ThumbWidth / 2 : ThumbWidth / 2;

        private double XToValue(int x) => _minimum + (x - ThumbWidth / 2) / (double)Track * (_maximum - _minimum);

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int y = ClientSize.Height / 2;
            e.Graphics.FillRectangle(SystemBrushes.ControlDark, ThumbWidth / 2, y - 2, Track, 4);
            foreach (var item in _items)
            {
                var rect = new Rectangle(ValueToX(item.Value) - ThumbWidth / 2, 1, ThumbWidth, ClientSize.Height - 3);
                e.Graphics.FillRectangle(Enabled ? SystemBrushes.Highlight : SystemBrushes.GrayText, rect);
                e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, rect);
            }
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (e.Button != MouseButtons.Left || !Enabled) return;
            _dragging = _items.OrderBy(x => Math.Abs(ValueToX(x.Value) - e.X)).First();
            MoveThumb(e.X);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (_dragging != null) MoveThumb(e.X);
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            _dragging = null;
            _popup.Close();
        }

        private void MoveThumb(int x)
        {
            var value = Validate(XToValue(x));
            if (_dragging.CanUsePopupLabel && Parent != null)
                _popup.Show(value.ToString("0.###"), this, Way9.Top, new Point(ValueToX(value) - ClientSize.Width / 2, -12));
            if (value == _dragging.Value) return;
            _dragging.Value = value;
            Scroll(this, new TrackBarScrollEventArgs(_dragging));
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) _popup.Dispose();
            base.Dispose(disposing);
        }
    }
}
