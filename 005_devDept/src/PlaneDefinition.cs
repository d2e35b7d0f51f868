/*
 * Represents an IGES plane entity, type 108, stored as coefficients A, B, C and D plus an origin,
 * a symbol size and an optional boundary curve. It is built from a plane equation or from points;
 * the first three points define the plane and the full list becomes a polyline boundary written as
 * a child entity. Parsed records convert into an Eyeshot PlanarEntity, or into a trimmed Surface
 * when a boundary pointer is present.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;

internal sealed class PlaneDefinition : IgesEntity
{
    private double planeA, planeB, planeC, planeD;
    private Point3D origin = Point3D.Origin;
    private Point3D[] points;
    private float symbolSize = 10;
    private int boundaryPointer = -1;

    public PlaneDefinition(Point3D origin, PlaneEquation equ, float signRadius, colorMethodType colorMethod, string layer, Color color)
        : base(StringTable.erk(-510143110), colorMethod, layer, color)
    {
        planeA = equ.X;
        planeB = equ.Y;
        planeC = equ.Z;
        // D is stored with the sign flipped, and every Plane built from these fields flips it back
        // with -planeD.
        planeD = -equ.D;
        this.origin = origin;
        symbolSize = signRadius;
        entityType = 108;
        trailerText = StringTable.erk(-510208856);
        typeFlag = 0;
    }

    public PlaneDefinition(Point3D[] points, colorMethodType colorMethod, string layer, Color color)
        : base(StringTable.erk(-510143110), colorMethod, layer, color)
    {
        // Fewer than three points throws here; any points beyond the third only shape the
        // boundary.
        Plane p = new Plane(points[0], points[1], points[2]);
        planeA = p.Equation.X;
        planeB = p.Equation.Y;
        planeC = p.Equation.Z;
        planeD = -p.Equation.D;
        origin = p.Origin;
        this.points = points;
        entityType = 108;
        trailerText = StringTable.erk(-510208856);
        typeFlag = 0;
    }

    internal PlaneDefinition(int progr, int colorMethod, int red, int blue, bool visible, bool lineWeightMetric, int layerIndex)
        : base(progr, colorMethod, red, blue, visible, lineWeightMetric, layerIndex) { }

    /// <summary>
    /// Only point-built planes take part in this pass. The boundary polyline is written first,
    /// boundaryPointer takes the counter value before AssignPointer, and the line is added to
    /// children.
    /// </summary>
    public override void __n049bafe87a59e1efaf1d3e47(ref int i, string s1)
    {
        if (points != null)
        {
            base.__n049bafe87a59e1efaf1d3e47(ref i, s1);
            IgesEntity line = new LinearPath(points).__n56ab37ee0d33b64ed9efb8c0()[0];
            line.__n049bafe87a59e1efaf1d3e47(ref i, s1);
            boundaryPointer = i;
            line.AssignPointer(ref i);
            line.SetName(StringTable.erk(-510414445));
            children.Add(line);
        }
    }

    public override void __n049bafe87a59e1efaf1d3e47(Dictionary<string, int> nm)
    {
        base.__n049bafe87a59e1efaf1d3e47(nm);
        AddDouble(planeA, ',');
        AddDouble(planeB, ',');
        AddDouble(planeC, ',');
        AddDouble(planeD, ',');
        // Stays -1 for planes without a boundary, which conversion treats as unbounded because
        // only positive pointers are followed.
        AddInt(boundaryPointer, ',');
        AddDouble(origin.X, ',');
        AddDouble(origin.Y, ',');
        AddDouble(origin.Z, ',');
        AddDouble(symbolSize, ';');
    }

    internal override void __n049bafe87a59e1efaf1d3e47(string stringa, List<IgesEntity> il)
    {
        string[] stringaSplit = SplitFields(stringa);
        planeA = Utility.DoubleParse(stringaSplit[1]);
        planeB = Utility.DoubleParse(stringaSplit[2]);
        planeC = Utility.DoubleParse(stringaSplit[3]);
        planeD = Utility.DoubleParse(stringaSplit[4]);
        // Fields after D are optional, and each is read only when the record contains it.
        if (stringaSplit.Length > 5)
        {
            if (!string.IsNullOrEmpty(stringaSplit[5]))
            {
                boundaryPointer = ReadIGES.khv(stringaSplit[5]);
            }
            // The origin needs all of fields 6 to 8, and the symbol size needs field 9; fields
            // that are missing or empty keep their defaults, Point3D.Origin and 10.
            if (stringaSplit.Length > 8 && !string.IsNullOrEmpty(stringaSplit[6]))
            {
                origin = new Point3D(Utility.DoubleParse(stringaSplit[6]), Utility.DoubleParse(stringaSplit[7]), Utility.DoubleParse(stringaSplit[8]));
            }
            if (stringaSplit.Length > 9 && !string.IsNullOrEmpty(stringaSplit[9]))
            {
                symbolSize = (float)Utility.DoubleParse(stringaSplit[9]);
            }
        }
    }

    internal override Entity __n049bafe87a59e1efaf1d3e47(List<IgesEntity> se, devDept.Eyeshot.BlockKeyedCollection Bloc, bool isBlock)
    {
        Plane piano;
        try
        {
            // If Plane rejects these coefficients by throwing, the entity converts to null.
            piano = new Plane(new double[] { planeA, planeB, planeC, -planeD });
        }
        catch (Exception)
        {
            return null;
        }
        // Projecting the stored origin and mapping it back places the plane's origin on the plane
        // even if the stored point lies off it.
        Point2D coordinate = piano.Project(origin);
        piano.Origin = piano.PointAt(coordinate);

        if (boundaryPointer > 0)
        {
            // Directory pointers count two lines per entity starting at 1, so pointer 7 maps to
            // index 7 / 2 = 3 of the entity list.
            ICurve f = (ICurve)se[(boundaryPointer / 2)].__n049bafe87a59e1efaf1d3e47(se, Bloc, isBlock);
            MarkChildVisible(boundaryPointer, se);
            Surface piano1 = Surface.iqk(piano, f, (IList<ICurve>)null, true);
            if (piano1 != null)
            {
                return piano1;
            }
            return null;
        }
        // A symbol size of zero or less falls back to 10.
        return new PlanarEntity(piano) { SymbolSize = symbolSize > 0 ? symbolSize : 10f };
    }

    /// Creates a Surface with the specified outline.
    public Surface CreateSurface(List<IgesEntity> se, IList<ICurve> outline, Point3D origin)
    {
        Plane pl = new Plane(new double[] { planeA, planeB, planeC, -planeD });
        // A supplied origin is used as given; only the stored origin is projected onto the plane
        // first.
        if (origin != null)
            pl.Origin = origin;
        else
        {
            Point2D ds = pl.Project(this.origin);
            pl.Origin = pl.PointAt(ds);
        }

        devDept.Eyeshot.Entities.Region outRegion = new devDept.Eyeshot.Entities.Region(outline, pl, true);
        return outRegion.ConvertToSurface();
    }

    public override void __n049bafe87a59e1efaf1d3e47(TextWriter sw, ref int a8)
    {
        WriteRecordPair(sw, startSequence, 0, 0, 0, 0, 0, a8, 0, 0);
        // The counter moves on by two, one per line of the written record pair.
        a8 += 2;
    }
}
