/*
 * Represents an IGES line entity, type 110, between two 3D points: it writes the six coordinates
 * into its parameter record, parses them back from a record string, and converts itself into an
 * Eyeshot Line.
 */
using System.Collections.Generic;
using System.Drawing;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;

internal sealed class LineDefinition : IgesEntity
{
    private Point3D startPoint, endPoint;

    public LineDefinition(Point3D start, Point3D end, colorMethodType colorMethod, string layer, Color color, bool lineWeightMetric)
        : base(StringTable.erk(-510143110), colorMethod, layer, color)
    {
        startPoint = start;
        endPoint = end;
        entityType = 110;
        trailerText = StringTable.erk(-510375767);
    }

    /// <summary>
    /// This constructor leaves both points unset until the record-parsing overload assigns them.
    /// </summary>
    internal LineDefinition(int progr, int colorMethod, int red, int blue, bool visible, bool lineWeightMetric, int layerIndex)
        : base(progr, colorMethod, red, blue, visible, lineWeightMetric, layerIndex) { }

    public Point3D GetStartPoint() { return startPoint; }
    public Point3D GetEndPoint() { return endPoint; }

    public override void __n049bafe87a59e1efaf1d3e47(Dictionary<string, int> nm)
    {
        base.__n049bafe87a59e1efaf1d3e47(nm);
        // Coordinates follow the base fields as start X, Y, Z then end X, Y, Z; the last value
        // ends the record with a semicolon instead of a comma.
        AddDouble(startPoint.X, ',');
        AddDouble(startPoint.Y, ',');
        AddDouble(startPoint.Z, ',');
        AddDouble(endPoint.X, ',');
        AddDouble(endPoint.Y, ',');
        AddDouble(endPoint.Z, ';');
    }

    internal override void __n049bafe87a59e1efaf1d3e47(string stringa, List<IgesEntity> il)
    {
        // Field 0 is skipped and fields 1 to 6 are read in the writer's order, so a record with
        // fewer than seven fields throws IndexOutOfRangeException.
        string[] stringaSplit = SplitFields(stringa);
        startPoint = new Point3D(Utility.DoubleParse(stringaSplit[1]), Utility.DoubleParse(stringaSplit[2]), Utility.DoubleParse(stringaSplit[3]));
        endPoint = new Point3D(Utility.DoubleParse(stringaSplit[4]), Utility.DoubleParse(stringaSplit[5]), Utility.DoubleParse(stringaSplit[6]));
    }

    internal override Entity __n049bafe87a59e1efaf1d3e47(List<IgesEntity> se, devDept.Eyeshot.BlockKeyedCollection Bloc, bool isBlock)
    {
        Line Perforazione = new Line(startPoint, endPoint);
        return Perforazione;
    }
}
