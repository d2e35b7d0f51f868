/*
 * Extends SplitContainer so the splitter is filled with MouseOverSplitterColor while the pointer
 * is over it. When CanExpand is set, it also draws an arrow and, on double-click, toggles the
 * fixed panel between its minimum size and its saved size. A 50 ms timer polls the hover state and
 * redraws only when it changes. A splitter drag suppresses these redraws until mouse-up. The arrow
 * image is rebuilt on layout changes and disposed whenever it is replaced.
 */
using Ralvero.Common.Data;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Ralvero.Common.UI {
  public class SplitContainerEx : SplitContainer {
    private Color _MouseOverSplitterColor = Color.Empty;
    /// <summary>
    /// Polls the hover state every 50 ms. It is enabled from construction and stopped in Dispose.
    /// </summary>
    private readonly Timer RefreshTimer;

    /// <summary>
    /// Holds the target panel's size from the moment it collapsed, and is reused when it expands
    /// again.
    /// </summary>
    private int ExpandTargetSize {//パネルを拡張するときの寸法を一時的に格納する場所
      get;
      set;
    }

    private bool _CanExpand {
      get;
      set;
    }

    /// <summary>
    /// Holds the hover state from the last tick, so the timer redraws only when it flips.
    /// </summary>
    private bool PrevMouseOVer {
      get;
      set;
    }

    private Image ArrowImage {
      get;
      set;
    }

    /// <summary>
    /// スプリッターの現在の状態(スプリッターが移動中か判定するために使用する)
    /// </summary>
    private bool IsSplitterMoving {
      get;
      set;
    }
    /// <summary>
    /// コントロールのヘルパー
    /// </summary>
    /// <remarks>
    /// コントロールにパーツを埋め込む場合にはこのヘルパーを通して処理することでデフォルトの処理との不整合を避けている。
    /// </remarks>
    private ControlHelper Helper {
      get;
    }

    /// <summary>
    /// Minimum sizes are zero so Expand can collapse a panel fully.
    /// </summary>
    public SplitContainerEx() {
      Panel1MinSize = 0;
      Panel2MinSize = 0;

      Helper = new ControlHelper(this);

      RefreshTimer = new Timer();
      RefreshTimer.Interval = 50;
      RefreshTimer.Tick += RefreshTimer_Tick;
      RefreshTimer.Enabled = true;

      this.SplitterMoving += SplitContainerEx_SplitterMoving;
      this.SplitterMoved += SplitContainerEx_SplitterMoved;

    }

    private void SplitContainerEx_SplitterMoved(object sender, SplitterEventArgs e) {
    }

    private void SplitContainerEx_SplitterMoving(object sender, SplitterCancelEventArgs e) {
      // Stays true until mouse-up, which then rebuilds the arrow for the new panel sizes.
      IsSplitterMoving = true;
    }

    protected override void OnMouseUp(MouseEventArgs e) {
      base.OnMouseUp(e);
      if (IsSplitterMoving) {
        IsSplitterMoving = false;
        RefreshBackgroundImage();
        this.Invalidate();
      }
    }

    protected override void Dispose(bool disposing) {
      this.SplitterMoving -= SplitContainerEx_SplitterMoving;
      this.SplitterMoved -= SplitContainerEx_SplitterMoved;
      RefreshTimer.Enabled = false;
      RefreshTimer.Tick -= RefreshTimer_Tick;
      base.Dispose(disposing);
    }

    private void RefreshTimer_Tick(object sender, EventArgs e) {

      var NowMouseBver = this.MouseIsOver;

      // The new state is recorded even during a drag; only the redraw is skipped.
      if (NowMouseBver == PrevMouseOVer) { return; }
      PrevMouseOVer = NowMouseBver;

      if (IsSplitterMoving) { return; }

      RefreshBackgroundImage();
      this.Invalidate();
    }

    public Color MouseOverSplitterColor {
      get { return _MouseOverSplitterColor; }
      set {
        if (_MouseOverSplitterColor == value) { return; }
        _MouseOverSplitterColor = value;
        this.Invalidate();
      }
    }

    public bool CanExpand {
      get { return _CanExpand; }
      set {
        if (_CanExpand == value) { return; }
        _CanExpand = value;
        RefreshBackgroundImage();
      }
    }

    /// <summary>
    /// True only when Helper reports the pointer over the control and the pointer, in client
    /// coordinates, lies inside SplitterRectangle.
    /// </summary>
    private bool MouseIsOver {
      get {
        var p = this.PointToClient(Control.MousePosition);
        if (Helper.MouseIsOver == false) { return false; }
        return SplitterRectangle.Contains(p);
      }
    }

    protected override void OnDoubleClick(EventArgs e) {
      base.OnDoubleClick(e);
      Expand();
    }

    /// <summary>
    /// Toggles the target panel (Panel2 unless FixedPanel is Panel1). If it is larger than its
    /// minimum, its size is saved and it collapses to the minimum. Otherwise it gets the saved
    /// size, or a fifth of the container when the saved size is not above the minimum. Example:
    /// horizontal orientation, height 500, Panel2, SplitterWidth 4, nothing saved gives a target of
    /// 100 and a SplitterDistance of 396.
    /// </summary>
    private void Expand() {
      if (CanExpand.Not()) { return; }
      if (SplitTarget == null) { return; }
      int TargetSize;
      if (GetTargetIsExpand()) {
        ExpandTargetSize = GetControlSize(SplitTarget);
        TargetSize = SplitTargetMinSize;
      } else {
        TargetSize = ExpandTargetSize;
        if (TargetSize <= SplitTargetMinSize) {
          TargetSize = GetControlSize(this) / 5;
        }
      }
      if (TargetIsPanel1) {
        SplitterDistance = TargetSize;
      } else {
        // SplitterDistance is measured from Panel1's edge, so the splitter width is also
        // subtracted when sizing Panel2.
        SplitterDistance = GetControlSize(this) - TargetSize - SplitterWidth;
      }
    }

    private bool GetTargetIsExpand() {
      return GetControlSize(SplitTarget) > SplitTargetMinSize;
    }

    private int GetControlSize(Control ctl) {
      if (ctl == null) { return 0; }
      if (Orientation != Orientation.Vertical) {
        return ctl.Height;
      } else {
        return ctl.Width;
      }
    }

    private int SplitTargetMinSize {
      get {
        if (TargetIsPanel1) {
          return Panel1MinSize;
        } else {
          return Panel2MinSize;
        }
      }
    }

    private SplitterPanel SplitTarget {
      get {
        if (TargetIsPanel1) {
          return Panel1;
        } else {
          return Panel2;
        }
      }
    }

    private bool TargetIsPanel1 {
      get {
        return FixedPanel == FixedPanel.Panel1;
      }
    }

    /// <summary>
    /// The new image is assigned before the old one is disposed. With CanExpand off, the arrow is
    /// cleared.
    /// </summary>
    private void RefreshBackgroundImage() {
      var oldImage = this.ArrowImage;
      this.ArrowImage = CanExpand ? GetArrowImage() : null;
      if (oldImage != null) { oldImage.Dispose(); }
      Invalidate();
    }

    protected override void OnPaint(PaintEventArgs e) {
      // The fill requires the pointer over an enabled splitter that is movable or expandable, and
      // a non-empty color.
      if (MouseIsOver && this.Enabled) {
        if (IsSplitterFixed.Not() || CanExpand) {
          if (MouseOverSplitterColor.IsEmpty.Not()) {
            using (var brush = new SolidBrush(MouseOverSplitterColor)) {
              e.Graphics.FillRectangle(brush, this.SplitterRectangle);
            }
          }
        }
      }
      if (this.ArrowImage != null) {
        Point p = SplitterRectangle.GetCenter();
        // Draws a square of side SplitterWidth centred on the splitter. Example: width 6 at centre
        // (100,50) gives the rectangle (97,47,6,6).
        var rec = new Rectangle(p.X - SplitterWidth / 2, p.Y - SplitterWidth / 2, SplitterWidth, SplitterWidth);
        e.Graphics.DrawImage(this.ArrowImage, rec);
      }

    }

    /// <summary>
    /// The arrow faces the target panel's edge while that panel is expanded, and d.Reverse() is
    /// applied when it is collapsed. IsDark is set on light backgrounds.
    /// </summary>
    private Image GetArrowImage() {
      var img = new ArrowImage() { IsDark = this.BackColor.IsLight() };
      DockStyle d = TargetIsPanel1 ? DockStyle.Top : DockStyle.Bottom;
      if (Orientation == Orientation.Vertical) {
        d = TargetIsPanel1 ? DockStyle.Left : DockStyle.Right;
      }
      if (GetTargetIsExpand().Not()) {
        d = d.Reverse();
      }
      img.SetDirection(d);
      return img.Get(SplitterWidth);
    }

    /// <summary>
    /// Rebuilds the arrow because its direction depends on the target panel's current size.
    /// </summary>
    protected override void OnDockChanged(EventArgs e) {
      base.OnDockChanged(e);
      RefreshBackgroundImage();
    }

    protected override void OnMove(EventArgs e) {
      base.OnMove(e);
      RefreshBackgroundImage();
    }

    protected override void OnParentChanged(EventArgs e) {
      base.OnParentChanged(e);
      RefreshBackgroundImage();
    }

    protected override void OnClientSizeChanged(EventArgs e) {
      base.OnClientSizeChanged(e);
      RefreshBackgroundImage();
    }

    protected override void OnStyleChanged(EventArgs e) {
      base.OnStyleChanged(e);
      RefreshBackgroundImage();
    }
  }
}
