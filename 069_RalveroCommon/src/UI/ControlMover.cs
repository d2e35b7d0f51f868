/*
 * Lets the user drag a target control with the left mouse button, pressed on the target itself or
 * on any added source control. MouseDown records the cursor's screen position and the target's
 * location. MouseMove then shifts the target by the cursor's movement, clamps it to the optional
 * movable area, and passes the point through ValidateFunc. Screen coordinates keep the drag steady
 * even while the source control moves.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;


namespace Ralvero.Common.UI
{
  public class ControlMover
  {
    public ControlMover(Control targetCtl)
    {
      this.TargetCtl = targetCtl;
      this.AddEventSourceControl(targetCtl);
    }

    /// <summary>
    /// Receives the point after clamping, and its return value is used as the location.
    /// </summary>
    public Func<Point, Point> ValidateFunc { get; set; }

    public void AddEventSourceControl(Control ctl)
    {
      // Each call subscribes a new pair of handlers, and none of them are ever removed.
      ctl.MouseDown += (_, e) => {
        if (e.Button.AllBitOn(MouseButtons.Left).Not()) {
          return;
        }
        this.MouseDownCtlPoint = Cursor.Position;
        this.MouseDownTargetPoint = this.TargetCtl.Location;
      };
      ctl.MouseMove += (_, e) => {
        if (e.Button.AllBitOn(MouseButtons.Left).Not()) {
          return;
        }

        var p = Cursor.Position;
        // With the cursor pressed at (100,100) and the target at (10,20), a cursor at (130,95)
        // moves the target to (40,15).
        var x = this.MouseDownTargetPoint.X + p.X - this.MouseDownCtlPoint.X;
        var y = this.MouseDownTargetPoint.Y + p.Y - this.MouseDownCtlPoint.Y;

        var targetPoint = new Point(x, y);
        if (this.MovableArea.HasValue) {
          // The bounds passed to ToBetween subtract the control's size, so the whole control fits
          // inside the area. An area from 0 to 200 with a control 50 wide gives bounds of 0 and
          // 150.
          targetPoint.X = targetPoint.X.ToBetween(this.MovableArea?.Left, this.MovableArea?.Right - this.TargetCtl.Width);
          targetPoint.Y = targetPoint.Y.ToBetween(this.MovableArea?.Top, this.MovableArea?.Bottom - this.TargetCtl.Height);
        }

        if (this.ValidateFunc != null) {
          targetPoint = this.ValidateFunc(targetPoint);
        }

        this.TargetCtl.Location = targetPoint;
      };
    }

    public void AddEventSourceControls(IEnumerable<Control> ctls)
    {
      foreach (var ctl in ctls) {
        this.AddEventSourceControl(ctl);
      }
    }

    public void SetMovableArea(Rectangle area)
    {
      this.MovableArea = area;
    }

    Control TargetCtl { get; }

    Point MouseDownCtlPoint { get; set; }

    Point MouseDownTargetPoint { get; set; }

    /// <summary>
    /// Null leaves movement unbounded.
    /// </summary>
    Rectangle? MovableArea { get; set; }


    static ControlMover()
    {
      Program.Init();
    }
  }
}
