/// <summary>
/// Conic arc entity, IGES type 104, for A x² + B xy + C y² + D x + E y + F = 0 at a z level, with
/// start and end points in the conic's plane. ParseParameters reads these values from the
/// comma-split parameter record, and BuildParameters writes them back in the same order.
/// ClassifyConic decides the conic kind from the coefficient determinants. ToEntity turns the
/// result into a geometry entity and applies a transformation entity when segmentType is not -1.
/// </summary>
internal sealed class QuadricEntity : global::IgesGeometryEntity
{
    private double coefA;
    private double coefB;
    private double coefC;
    private double coefD;
    private double coefE;
    private double coefF;
    private double zLevel;
    private double startX;
    private double startY;
    private double endX;
    private double endY;

    internal QuadricEntity(
      double coefA,
      double coefB,
      double coefC,
      double coefD,
      double coefE,
      double coefF,
      double startX,
      double startY,
      double endX,
      double endY,
      double[,] transformation,
      global::devDept.Eyeshot.Entities.colorMethodType colorMethod,
      string name,
      global::System.Drawing.Color color,
      bool visible)
      : base(transformation, colorMethod, name, color)
    {
        this.coefA = coefA;
        this.coefB = coefB;
        this.coefC = coefC;
        this.coefD = coefD;
        this.coefE = coefE;
        this.coefF = coefF;
        this.startX = startX;
        this.startY = startY;
        this.endX = endX;
        this.endY = endY;
        // The form flag (1 ellipse, 2 hyperbola, 3 parabola) is derived from the coefficients; an
        // Unknown conic leaves typeFlag unchanged.
        this.entityType = 104;
        this.trailerText = global::StringTable.GetString(-510419697);
        switch (this.ClassifyConic())
        {
            case global::QuadricEntity.ConicType.Ellipse:
                this.typeFlag = 1;
                return;
            case global::QuadricEntity.ConicType.Hyperbola:
                this.typeFlag = 2;
                return;
            case global::QuadricEntity.ConicType.Parabola:
                this.typeFlag = 3;
                return;
            default:
                return;
        }
    }

    internal QuadricEntity(int first, int second, int third, int fourth, bool fifth, bool sixth, int seventh)
      : base(first, second, third, fourth, fifth, sixth, seventh)
    {
    }

    internal override void ParseParameters(string record, global::System.Collections.Generic.List<global::IgesEntity> entities)
    {
        // Field 0 is skipped. Fields 1 to 11 hold A to F, the z level, start x and y, then end x
        // and y, so a shorter record throws IndexOutOfRangeException.
        string[] fields = global::IgesEntity.SplitFields(record);
        this.coefA = global::devDept.Geometry.Utility.DoubleParse(fields[1]);
        this.coefB = global::devDept.Geometry.Utility.DoubleParse(fields[2]);
        this.coefC = global::devDept.Geometry.Utility.DoubleParse(fields[3]);
        this.coefD = global::devDept.Geometry.Utility.DoubleParse(fields[4]);
        this.coefE = global::devDept.Geometry.Utility.DoubleParse(fields[5]);
        this.coefF = global::devDept.Geometry.Utility.DoubleParse(fields[6]);
        this.zLevel = global::devDept.Geometry.Utility.DoubleParse(fields[7]);
        this.startX = global::devDept.Geometry.Utility.DoubleParse(fields[8]);
        this.startY = global::devDept.Geometry.Utility.DoubleParse(fields[9]);
        this.endX = global::devDept.Geometry.Utility.DoubleParse(fields[10]);
        this.endY = global::devDept.Geometry.Utility.DoubleParse(fields[11]);
    }

    public override void BuildParameters(global::System.Collections.Generic.Dictionary<string, int> pointers)
    {
        // Values follow the order ParseParameters reads. The seventh value is written as the
        // constant 0.0, and the last value ends with ';' instead of ','.
        base.BuildParameters(pointers);
        this.AddDouble(this.coefA, ',');
        this.AddDouble(this.coefB, ',');
        this.AddDouble(this.coefC, ',');
        this.AddDouble(this.coefD, ',');
        this.AddDouble(this.coefE, ',');
        this.AddDouble(this.coefF, ',');
        this.AddDouble(0.0, ',');
        this.AddDouble(this.startX, ',');
        this.AddDouble(this.startY, ',');
        this.AddDouble(this.endX, ',');
        this.AddDouble(this.endY, ';');
    }

    internal override global::devDept.Eyeshot.Entities.Entity ToEntity(
      global::System.Collections.Generic.List<global::IgesEntity> entities,
      global::devDept.Eyeshot.BlockKeyedCollection blocks,
      bool convertCircles)
    {
        global::devDept.Eyeshot.Entities.Entity entity = null;
        switch (this.ClassifyConic())
        {
            case global::QuadricEntity.ConicType.Ellipse:
                global::devDept.Eyeshot.Entities.Ellipse ellipse;
                // Only the centred, axis-aligned form A x² + C y² + F = 0 is used: the radii are
                // sqrt(-F/A) and sqrt(-F/C), and B, D and E are ignored. For example, A=1, C=4,
                // F=-4 gives radii 2 and 1.
                double radiusX = global::System.Math.Sqrt(-this.coefF / this.coefA);
                double radiusY = global::System.Math.Sqrt(-this.coefF / this.coefC);
                double start = global::devDept.Geometry.Utility.ArcTanProblem(this.startX, this.startY);
                double end = global::devDept.Geometry.Utility.ArcTanProblem(this.endX, this.endY);
                // The end angle is passed by ref and may be adjusted relative to the start angle.
                global::devDept.Geometry.Utility.FixEndAngle(start, ref end);
                // A radius or angular span at or below 1e-12 yields no entity. So does a NaN
                // radius from a negative square root, since NaN fails every comparison.
                if (radiusX > 1E-12 && radiusY > 1E-12 && global::System.Math.Abs(end - start) > 1E-12)
                {
                    ellipse = new global::devDept.Eyeshot.Entities.EllipticalArc(new global::devDept.Geometry.Point3D(0.0, 0.0, this.zLevel), radiusX, radiusY, start, end, true);
                    entity = ellipse;
                    // With convertCircles, an elliptical arc that is a circle becomes an Arc with
                    // the same plane, radius and angular domain.
                    if (convertCircles && ellipse.IsCircle)
                        entity = new global::devDept.Eyeshot.Entities.Arc(ellipse.Plane, global::devDept.Geometry.Point2D.Origin, ellipse.RadiusX, ellipse.Domain.Low, ellipse.Domain.High);
                }
                break;
            // Hyperbolas and parabolas are emitted as a straight line from the start point to the
            // end point at the z level.
            case global::QuadricEntity.ConicType.Hyperbola:
                entity = new global::devDept.Eyeshot.Entities.Line(this.startX, this.startY, this.zLevel, this.endX, this.endY, this.zLevel);
                break;
            case global::QuadricEntity.ConicType.Parabola:
                entity = new global::devDept.Eyeshot.Entities.Line(this.startX, this.startY, this.zLevel, this.endX, this.endY, this.zLevel);
                break;
        }

        // segmentType is halved by integer division to index the entity list, so 7 gives index 3.
        // This matches WriteDirectoryEntry, where each entry advances the sequence by two. The
        // entry found there must be an EntityTransformData, or the cast throws.
        if (entity != null && this.segmentType != -1)
        {
            global::EntityTransformData transformData = (global::EntityTransformData)entities[this.segmentType / 2];
            entity.TransformBy(transformData.GetTransformation());
        }
        return entity;
    }

    /// <summary>
    /// With Δ the 3×3 determinant, δ the 2×2 determinant of the quadratic part and τ = A + C, the
    /// kinds are: δ &gt; 0 with Δ·τ &lt; 0 an ellipse; δ &lt; 0 with Δ ≠ 0 a hyperbola; δ = 0 with
    /// Δ ≠ 0 a parabola. Comparisons are exact. For x² + y² − 1, δ = 1, Δ = −1 and τ = 2, which
    /// gives Ellipse.
    /// </summary>
    public global::QuadricEntity.ConicType ClassifyConic()
    {
        double determinant = global::MatrixMath.Determinant3(new double[3, 3]
        {
      {
        this.coefA,
        this.coefB / 2.0,
        this.coefD / 2.0
      },
      {
        this.coefB / 2.0,
        this.coefC,
        this.coefE / 2.0
      },
      {
        this.coefD / 2.0,
        this.coefE / 2.0,
        this.coefF
      }
        });
        double minorDeterminant = global::MatrixMath.Determinant2(new double[2, 2] { { this.coefA, this.coefB / 2.0 }, { this.coefB / 2.0, this.coefC } });
        double trace = this.coefA + this.coefC;
        global::QuadricEntity.ConicType conicType = global::QuadricEntity.ConicType.Unknown;
        if (minorDeterminant > 0.0 && determinant * trace < 0.0)
            conicType = global::QuadricEntity.ConicType.Ellipse;
        else if (minorDeterminant < 0.0 && determinant != 0.0)
            conicType = global::QuadricEntity.ConicType.Hyperbola;
        else if (minorDeterminant == 0.0 && determinant != 0.0)
            conicType = global::QuadricEntity.ConicType.Parabola;
        return conicType;
    }

    public override void WriteDirectoryEntry(global::System.IO.TextWriter writer, ref int sequence)
    {
        // The color pointer comes from child 1 under byLayer and from child 0 otherwise. It stays
        // 0 when there is no color entity.
        int colorPointer = 0;
        if (this.colorEntity != null)
        {
            if (this.colorMethod == global::devDept.Eyeshot.Entities.colorMethodType.byLayer)
            {
                colorPointer = this.children[1].GetPointerIndex();
            }
            else
            {
                colorPointer = this.children[0].GetPointerIndex();
            }
        }
        // Writes the pair of directory lines with the current sequence value, then advances
        // sequence by 2 for the next entity.
        this.WriteRecordPair(writer, this.startSequence, 0, 0, 0, colorPointer, 0, sequence, 0, 0);
        sequence += 2;
    }

    internal enum ConicType
    {
        /// <summary>
        /// Unknown covers every other coefficient combination; ToEntity returns null for it.
        /// </summary>
        Unknown = 0,
        Ellipse = 1,
        Hyperbola = 2,
        Parabola = 3,
    }
}
