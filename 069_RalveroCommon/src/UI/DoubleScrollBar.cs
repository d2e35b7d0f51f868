/*
 * Presents a double-valued scroll bar by hosting a horizontal and a vertical WinForms scroll bar,
 * with only the one for the current orientation shown. Every property setter, Load and Resize
 * funnel into RefreshCtl, which re-fits Value and maps it onto the integer range 0..int.MaxValue-1
 * of both bars. User scrolling goes the other way: DoScroll turns the active bar's integer
 * position back into a double, then raises Scroll. ValueChanged fires from the Value setter only
 * when the stored value actually changes.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI {
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class DoubleScrollBar : UserControl {

        /// <summary>
        /// The constructor writes the backing fields directly rather than through the setters, so
        /// RefreshCtl runs once at the end instead of after every assignment.
        /// </summary>
        public DoubleScrollBar() {
            InitializeComponent();
            _Value = 0;
            _Minimum = 0;
            _Maximum = 100;
            _LargeChange = 10;
            _SmallChange = 1;
            _IsVertical = false;
            _AutoSize = true;
            RefreshCtl();
        }

        /// <summary>表示を更新する</summary>
        private void RefreshCtl() {

            // Running the setter on the current value re-fits it to a Minimum or Maximum that may
            // just have changed, and raises ValueChanged if that moves it. When the value is
            // unchanged, the setter returns early, so the nested RefreshCtl call stops there.
            Value = Value;

            if (AutoSize && IsVertical.Not()) this.Height = SystemInformation.HorizontalScrollBarHeight;
            if (AutoSize && IsVertical) this.Width = SystemInformation.VerticalScrollBarWidth;

            // The 1.0001 tolerance hides a bar whose range only equals the page width: with Min 0,
            // Max 10 and LargeChange 10, 10 > 10.001 is false. The designer always keeps the
            // control visible.
            if (AutoVisible && this.DesignMode.Not()) this.Visible = (Maximum - Minimum) > LargeChange * 1.0001;

            foreach (ScrollBar B in new ScrollBar[] { vScrollBar, hScrollBar }) {
                B.Minimum = 0;
                B.Maximum = int.MaxValue - 1;

                // With an empty range the divisions below would divide by zero, so the thumb is
                // set to span the whole track instead.
                if (Maximum.NearlyEquals(Minimum)) {
                    B.Value = 0;
                    B.LargeChange = B.Maximum;
                    B.SmallChange = B.Maximum;
                } else {
                    // Example: Min 0, Max 100, Value 50 gives 0.5 * 2147483646 = 1073741823.
                    B.Value = ((Value - Minimum) / (Maximum - Minimum) * B.Maximum).Round(0).ToInt().ToBetween(0, B.Maximum);
                    // Example: LargeChange 10 over a range of 100 gives about 214748365 ticks,
                    // which keeps the thumb at one tenth of the track.
                    B.LargeChange = (LargeChange / (Maximum - Minimum) * B.Maximum).Round(0).ToInt().ToBetween(1, B.Maximum);
                    B.SmallChange = (SmallChange / (Maximum - Minimum) * B.Maximum).Round(0).ToInt().ToBetween(1, B.Maximum);
                }
            }

            // Both bars are docked to fill the control, so visibility alone decides which one the
            // user sees.
            vScrollBar.Visible = IsVertical;
            hScrollBar.Visible = IsVertical.Not();
        }

        /// <summary>垂直方向かどうかを取得または設定する</summary>
        [DefaultValue(false)]
        public bool IsVertical {
            get { return _IsVertical; }
            set {
                if (_IsVertical == value) return;

                _IsVertical = value;
                RefreshCtl();
            }
        }

        /// <summary>最小値を取得または設定する</summary>
        [DefaultValue(0)]
        [RefreshProperties(RefreshProperties.Repaint)]
        public double Minimum {
            get { return _Minimum; }
            set {
                if (_Minimum.NearlyEquals(value)) return;

                _Minimum = value;
                // _Maximum is reconciled with the new _Minimum before RefreshCtl re-fits Value
                // against the pair.
                _Maximum = _Maximum.ToOver(_Minimum);
                RefreshCtl();
            }
        }

        /// <summary>最大値を取得または設定する</summary>
        [DefaultValue(100)]
        [RefreshProperties(RefreshProperties.Repaint)]
        public double Maximum {
            get { return _Maximum; }
            set {
                if (_Maximum.NearlyEquals(value)) return;

                _Maximum = value;
                // This mirrors the Minimum setter, reconciling _Minimum with the new _Maximum.
                _Minimum = _Minimum.ToUnder(_Maximum);
                RefreshCtl();
            }
        }

        /// <summary>値を取得または設定する</summary>
        [DefaultValue(0)]
        [Bindable(true)]
        public double Value {
            get { return _Value; }
            set {
                // The incoming value is passed through ToBetween with the current bounds before
                // the change check, so a value that fits to the same result raises no event.
                double V = value.ToBetween(Minimum, Maximum);
                if (_Value.NearlyEquals(V)) return;

                _Value = V;
                RefreshCtl();
                ValueChanged(this, EventArgs.Empty);
            }
        }
        /// <summary>値が変更された時に発生する</summary>
        public event EventHandler ValueChanged = (a, b) => { };

        /// <summary>ページ幅を取得または設定する</summary>
        [DefaultValue(10)]
        [RefreshProperties(RefreshProperties.Repaint)]
        public double LargeChange {
            get { return _LargeChange; }
            set {
                if (_LargeChange.NearlyEquals(value)) return;

                _LargeChange = value;
                RefreshCtl();
            }
        }

        /// <summary>増減値を取得または設定する</summary>
        [DefaultValue(1)]
        public double SmallChange {
            get { return _SmallChange; }
            set {
                if (_SmallChange.NearlyEquals(value)) return;

                _SmallChange = value;
                RefreshCtl();
            }
        }

        private void vScrollBar_Scroll(object sender, ScrollEventArgs e) {
            // Each bar's Scroll handler acts only when that bar is the active orientation.
            if (IsVertical.Not()) return;
            DoScroll();
        }

        private void hScrollBar_Scroll(object sender, ScrollEventArgs e) {
            if (IsVertical) return;
            DoScroll();
        }

        private void DoScroll() {
            // This reverses the mapping in RefreshCtl: a bar value of 1073741823 out of 2147483646
            // on a 0..100 range gives 50.
            Value = (1.0 * ActiveScrollBar.Value / ActiveScrollBar.Maximum) * (Maximum - Minimum) + Minimum;
            // The Value setter returns early when the value is unchanged. This explicit refresh
            // still snaps the bar to the value's position.
            RefreshCtl();
            // Scroll is raised after Value and ValueChanged are settled, so handlers see the new
            // value.
            Scroll(this, EventArgs.Empty);
        }

        private ScrollBar ActiveScrollBar { get { return IsVertical ? vScrollBar : hScrollBar; } }
        public event EventHandler Scroll = (a, b) => { };

        [DefaultValue(true)]
        public override bool AutoSize {
            get { return _AutoSize; }
            set {
                if (_AutoSize == value) return;

                _AutoSize = value;
                RefreshCtl();
            }
        }

        [DefaultValue(false)]
        public bool AutoVisible {
            get { return _AutoVisible; }
            set {
                if (_AutoVisible == value) return;

                _AutoVisible = value;
                RefreshCtl();
            }
        }

        private void DoubleScrollBar_Load(object sender, EventArgs e) {
            RefreshCtl();
        }

        private void DoubleScrollBar_Resize(object sender, EventArgs e) {
            // Resize refreshes so that AutoSize re-imposes the system thickness after any resize.
            RefreshCtl();
        }

        /// <summary>値を取得または設定する</summary>
        private double _Value { get; set; }
        /// <summary>最小値を取得または設定する</summary>
        private double _Minimum { get; set; }
        /// <summary>最大値を取得または設定する</summary>
        private double _Maximum { get; set; }
        /// <summary>ページ幅を取得または設定する</summary>
        private double _LargeChange { get; set; }
        /// <summary>増減値を取得または設定する</summary>
        private double _SmallChange { get; set; }
        /// <summary>垂直方向かどうかを取得または設定する</summary>
        private bool _IsVertical { get; set; }
        private bool _AutoSize { get; set; }
        private bool _AutoVisible { get; set; }

        private IContainer components;
        private HScrollBar hScrollBar;
        private VScrollBar vScrollBar;

        protected override void Dispose(bool disposing) {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent() {
            hScrollBar = new HScrollBar();
            vScrollBar = new VScrollBar();
            this.SuspendLayout();

            hScrollBar.Dock = DockStyle.Fill;
            hScrollBar.Location = new Point(0, 0);
            hScrollBar.Name = "hScrollBar";
            hScrollBar.Size = new Size(150, 150);
            hScrollBar.TabIndex = 2;
            hScrollBar.Scroll += new ScrollEventHandler(hScrollBar_Scroll);

            vScrollBar.Dock = DockStyle.Fill;
            vScrollBar.Location = new Point(0, 0);
            vScrollBar.Name = "vScrollBar";
            vScrollBar.Size = new Size(150, 150);
            vScrollBar.TabIndex = 3;
            vScrollBar.Scroll += new ScrollEventHandler(vScrollBar_Scroll);

            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(vScrollBar);
            this.Controls.Add(hScrollBar);
            this.Name = "DoubleScrollBar";
            this.Load += new EventHandler(DoubleScrollBar_Load);
            this.Resize += new EventHandler(DoubleScrollBar_Resize);
            this.ResumeLayout(false);
        }

    }
}
