/*
 * Converts mouse positions in an Eyeshot viewport into coordinates relative to a center point,
 * with Y pointing up, and can smooth them with a weighted average of recent samples.
 * UpdatePosition refreshes the center from the viewport on every call, which also completes a
 * CenterCursor request that was put off while the center was zero. Button state is tracked
 * separately as current and previous flags for the left, right and middle buttons.
 */
using System.Drawing;
using System.Windows.Forms;
using devDept.Geometry;

internal sealed class MouseTracker
{
    private double[] average = new double[2];
    /// <summary>
    /// Holds x,y pairs interleaved, newest first, with room for 10 pairs, so sampleCount must not
    /// exceed 10.
    /// </summary>
    private double[] samples = new double[20];
    private int sampleCount;        

    public Point2D Position;
    public double Smoothing;

    private bool centerPending;
    private bool smoothingEnabled;
    /// <summary>
    /// Row 0 holds the current flags and row 1 the previous ones. The columns follow
    /// GetButtonIndices: 0 is left, 1 is right and 2 is middle.
    /// </summary>
    private bool[,] buttonStates = new bool[2, 3]; // Store prev and current mouse buttons pressed status

    private System.Drawing.Point center; // control center
    private System.Drawing.Point cursorPosition; // last position given to the mouse pointer

    public MouseTracker()
    {
        smoothingEnabled = true;
        centerPending = false;
        Position = Point2D.Origin;
        Smoothing = 0.2;
        sampleCount = 10; // Averages mouse pointer position over last x samples
        center.X = center.Y = 0;
        cursorPosition.X = cursorPosition.Y = 0;
    }

    public bool SmoothingEnabled() {
        return smoothingEnabled;
    }

    public void SmoothingEnabled(bool value) {
        smoothingEnabled = value;
    }

    /// <summary>
    /// Shifts the history back one pair and drops the oldest, then stores p first. The average
    /// gives the newest sample weight 1 and scales each older sample by Smoothing once more.
    /// Example: with Smoothing 0.2, a newest x of 10 and all older x at 0, the result is 10 / (1 +
    /// 0.2 + 0.04 + ...), which is about 8.
    /// </summary>
    void AddSample(Point2D p)
    {
        for (int i = (sampleCount - 1); i > 0; i--)
        {
            samples[i * 2] = samples[(i - 1) * 2];
            samples[i * 2 + 1] = samples[(i - 1) * 2 + 1];
        }
        samples[0] = p.X;
        samples[1] = p.Y;

        double term;
        int i2;
        double val, val2, sum, bias = 0;

        val = val2 = sum = 0;
        term = 1;

        for (i2 = 0; i2 < sampleCount; i2++)
        {
            val += samples[i2*2]*term;
            val2 += samples[i2 * 2 + 1] * term;
            sum += term;
            // With Smoothing at 0 only the newest sample counts. Because sum starts at 1, the
            // division below never divides by zero.
            term = term*Smoothing;
        }
        average[0] = val/sum;
        average[1] = val2/sum;
    }

    public void UpdatePosition(devDept.Eyeshot.ViewportLayout VPL, System.Drawing.Point MousePos)
    {
        center.X = VPL.lpo()/2;
        center.Y = VPL.lpn()/2;
        
        if (centerPending)
        {
            centerPending = false;
            CenterCursor(VPL);
        }

        Position.X = MousePos.X - center.X;
        // Screen Y grows downward, so it is flipped to make positive Y point up from the center.
        Position.Y = center.Y - MousePos.Y;

        if (smoothingEnabled)
        {
            AddSample(Position);
            Position.X = average[0];
            Position.Y = average[1];
        }
    }

    public void CenterCursor(devDept.Eyeshot.ViewportLayout VPL)
    {
        // Both coordinates must be nonzero; otherwise the move is put off until the next
        // UpdatePosition.
        if (center.X != 0 && center.Y != 0)
            SetCursor(VPL, center.X, center.Y);
        else
            centerPending = true;

        VPL.lkn = true;
    }

    void SetCursor(devDept.Eyeshot.ViewportLayout VPL, int x, int y)
    {
        System.Drawing.Point p = new System.Drawing.Point(x, y);
        Cursor.Position = VPL.PointToScreenControl(p);
        cursorPosition.X = x;
        cursorPosition.Y = y;
    }

    /// <summary>
    /// Copies the current flag into the previous row before marking the button down. Values that
    /// GetButtonIndices does not map are ignored.
    /// </summary>
    internal void SetButtonDown(MouseButtons match) {
        int[] allButton = GetButtonIndices(match);
        if (allButton != null) {
            foreach (int i in allButton) {
                buttonStates[1, i] = buttonStates[0, i];
                buttonStates[0, i] = true;
            }
        }
    }

    /// <summary>
    /// Returns true only when every mapped button is down. None also returns true, while other
    /// unmapped values return false.
    /// </summary>
    public bool IsButtonPressed(MouseButtons match) {
        int[] allButton = GetButtonIndices(match);
        if (allButton != null) {
            bool allIsDown = true; 
            foreach (int i in allButton)
                allIsDown = allIsDown && buttonStates[0, i];

            if (allIsDown)
                return true;                
        }

        if (match == MouseButtons.None)
            return true;

        return false;
    }

    public bool IsButtonReleased(MouseButtons match) {
        return !IsButtonPressed(match);
    }

    /// <summary>
    /// Single buttons, and combinations of left, right and middle, map to buttonStates columns.
    /// None, and any value carrying other flags, gives null.
    /// </summary>
    int[] GetButtonIndices(MouseButtons match) 
    {
        int[] allButton = null;
        switch (match) {
            case MouseButtons.Left:
                allButton = new int[1] { 0 };
                break;
            case MouseButtons.Right:
                allButton = new int[1] { 1 };
                break;
            case MouseButtons.Middle:
                allButton = new int[1] { 2 };
                break;
            case MouseButtons.Left | MouseButtons.Right:
                allButton = new int[2] { 0, 1 };
                break;
            case MouseButtons.Left | MouseButtons.Right | MouseButtons.Middle:
                allButton = new int[3] { 0, 1, 2 };
                break;
            case MouseButtons.Left | MouseButtons.Middle:
                allButton = new int[2] { 0, 2 };
                break;
            case MouseButtons.Right | MouseButtons.Middle:
                allButton = new int[2] { 1, 2 };
                break;
        }
        return allButton;
    }

    internal void SetButtonUp(MouseButtons match) 
    {
        int[] allButton = GetButtonIndices(match);
        if (allButton != null) {
            foreach (int i in allButton) {
                buttonStates[1, i] = buttonStates[0, i];
                buttonStates[0, i] = false;
            }
        }
    }

    /// <summary>
    /// Zeroes the smoothing history, so the next averages are pulled toward zero until new samples
    /// replace the old ones.
    /// </summary>
    internal void ClearHistory() {
        for (int i = 0; i < samples.Length; i++)
            samples[i] = 0.0;
    }

    internal void ResetButtonStates() {
        int l = buttonStates.GetLength(1);
        for (int i = 0; i < l; i++) {
            buttonStates[1, i] = buttonStates[0, i];
            buttonStates[0, i] = false;
        }
    }
}
