/*
 * Curve node that holds split results and links to its halves and parent; TrySplit divides it only
 * when it is not yet flat within a tolerance.
 */
using devDept.Geometry;
using devDept.Eyeshot.Entities;

internal sealed class SplittableCurve : Curve
{
    internal int StartIndex;
    internal int EndIndex;
    internal bool IsSplit;
    internal bool IsClosed2;
    public double SplitParameter;
    public PointU SplitPoint;
    public SplittableCurve LeftCurve;
    public SplittableCurve RightCurve;
    public SplittableCurve ParentCurve;
    public SplittableCurve() : base()
    {
        IsSplit = false;
    }

    #region Methods

    public bool TrySplit(double distance, out SplittableCurve q1, out SplittableCurve q2)
    {
        double length = 0;
        // Flat within distance means no split, so both out curves are null and false is returned.
        if (CurveTessellator.IsFlatEnough(this, distance, 0, null, ref length))
        {
            q1 = null;
            q2 = null;
            return false;
        }

        CurveTessellator.SplitCurve(this, out q1, out q2);
        return true;
    }

    #endregion Methods
}
