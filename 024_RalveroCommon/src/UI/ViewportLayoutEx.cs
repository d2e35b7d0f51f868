/*
 * An Eyeshot viewport with the library's default look and mouse behavior, plus an optional graph
 * grid. OnLoad runs once when the control is first created: it sets the view options, hides
 * several toolbar buttons, clears the viewport's grids and creates GraphGrid. While the cursor is
 * over the control and the zoom-window button is not pushed, it sends a system-wide Ctrl key
 * press, which combines with the Ctrl-based pan and rotate bindings; it sends a Ctrl release
 * otherwise. It also records where the left and right buttons went down, so callers can measure
 * how far the cursor has moved since then.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using devDept.Eyeshot;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI;

/// <summary>ViewportLayoutEx</summary>
public class ViewportLayoutEx : ViewportLayout
{
    /// <summary>
    /// Windows virtual-key code for the Ctrl key.
    /// </summary>
    private const int CTRL_KEY = 0x11;
    /// <summary>
    /// keybd_event flag that sends a key release instead of a press.
    /// </summary>
    private const int KEYEVENTF_KEYUP = 0x0002;

    /// <summary>
    /// Win32 call that injects a keystroke into the system input stream, so the synthetic Ctrl
    /// reaches every window, not only this control.
    /// </summary>
    [DllImport("user32.dll")]
    private static extern UInt32 keybd_event(byte bVk, byte bScan, UInt32 dwFlags, UIntPtr dwExtraInfo);
    private bool IsMouseEnter { get; set; }

    public EyeshotGraphGrid GraphGrid { get; private set; }


    /// <summary>ViewportLayoutEx</summary>
    public ViewportLayoutEx() : base()
    {
        if (!DesignMode)
        {
            string key = CryptoString.Decrypto("");
            base.Unlock(key);
        }
    }

    private bool CalledOnLoad { get; set; }
    /// <summary>OnCreateControl</summary>
    protected override void OnCreateControl()
    {
        base.OnCreateControl();
        // OnCreateControl can run more than once, so the flag keeps the setup in OnLoad to a
        // single run.
        if (CalledOnLoad) return;
        CalledOnLoad = true;
        OnLoad();
    }

    /// <summary>OnLoad</summary>
    protected virtual void OnLoad()
    {
        Pan.ResetMouseButton();
        Rotate.ResetMouseButton();
        CoordinateSystemIcon.Visible = false;
        OriginSymbol.Visible = false;
        ViewCubeIcon.ShowRing = false;
        Entities.Clear();
        ToolBar.ZoomButton().Visible = false;
        ToolBar.PanButton().Visible = false;
        ToolBar.RotateButton().Visible = false;
        Shaded.ShowInternalWires = false;
        Shaded.ShowEdges = false;
        Rendered.ShowEdges = false;
        ViewCubeIcon.Lighting = true;
        ViewCubeIcon.TextColor = Color.White;

        // Clears every grid so the viewport holds only the three that GraphGrid adds.
        Grids = new Grid[0];
        // GraphGrid exists only after OnLoad, which is why Refresh uses a null check on it.
        GraphGrid = new(this);
        GraphGrid.Visible = false;
    }

    /// <summary>OnMouseEnter</summary>
    protected override void OnMouseEnter(EventArgs e)
    {
        base.OnMouseEnter(e);
        IsMouseEnter = true;
        RefreshCtrlKey();
    }

    /// <summary>OnMouseLeave</summary>
    protected override void OnMouseLeave(EventArgs e)
    {
        // The flag is cleared before RefreshCtrlKey so that the call sends a Ctrl release.
        IsMouseEnter = false;
        RefreshCtrlKey();
        base.OnMouseLeave(e);

    }

    /// <summary>RefreshCtrlKey</summary>
    private void RefreshCtrlKey()
    {
        // Ctrl stays held while the cursor is inside, except when zoom-window mode is pushed.
        if (IsMouseEnter && ToolBar.ZoomWindowButton().Pushed.Not())
        {
            keybd_event(CTRL_KEY, 0, 0, (UIntPtr)0);
        }
        else
        {
            keybd_event(CTRL_KEY, 0, KEYEVENTF_KEYUP, (UIntPtr)0);
        }
    }

    /// <summary>OnMouseMove</summary>
    protected override void OnMouseMove(System.Windows.Forms.MouseEventArgs e)
    {
        base.OnMouseMove(e);
        // Re-checked on every move, so pushing or releasing zoom-window mode takes effect on the
        // next mouse movement.
        RefreshCtrlKey();
    }

    /// <summary>Refresh</summary>
    public override void Refresh()
    {
        // The grid is rebuilt before the base redraw, so the redraw shows the current ranges and
        // labels.
        GraphGrid?.Refresh();
        base.Refresh();
    }

    /// <summary>MouseLeftDownLocation</summary>
    public Point MouseLeftDownLocation { get; private set; }

    /// <summary>MouseRightDownLocation</summary>
    public Point MouseRightDownLocation { get; private set; }

    protected override void OnMouseDown(System.Windows.Forms.MouseEventArgs e)
    {
        // The positions are recorded before the base handler runs, so they are already current for
        // any handlers the base call triggers.
        if (e.Button == System.Windows.Forms.MouseButtons.Left)
        {
            MouseLeftDownLocation = e.Location;
        }
        if (e.Button == System.Windows.Forms.MouseButtons.Right)
        {
            MouseRightDownLocation = e.Location;
        }
        base.OnMouseDown(e);
    }

    /// <summary>MouseLeftDownDistance</summary>
    /// <remarks>Unit:Pixel</remarks>
    public double MouseLeftDownDistance
    {
        get
        {
            // Compares the current cursor position in client pixels with the last left-button
            // press; before any press that reference is (0, 0).
            Point point = PointToClient(Control.MousePosition);
            return point.GetDistance(MouseLeftDownLocation);
        }
    }

    /// <summary>MouseRightDownDistance</summary>
    /// <remarks>Unit:Pixel</remarks>
    public double MouseRightDownDistance
    {
        get
        {
            Point point = PointToClient(Control.MousePosition);
            return point.GetDistance(MouseRightDownLocation);
        }
    }
}
