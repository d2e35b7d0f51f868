/*
 * Pairs a point item (CoordinateVector) with a direction item (PointStringParser), built either
 * from two arrays or from record text parsed in stages by ResetResolved. The first ResetResolved
 * call reads two prefixed ids. A later call looks them up in itemTable, puts a zero vector in
 * place of a missing direction, and resolves once the point is found. WriteVectors then writes a
 * direction line followed by a REFERENCE_PLANE line that refers to the point and direction ids.
 */
using devDept.Eyeshot.Entities;
using System;
using System.Collections.Generic;
using System.Globalization;

internal sealed class VectorRecord : ItemBase
{
    internal CoordinateVector Positions;
    internal PointStringParser Values;

    int pointId;
    int vectorId;

    internal VectorRecord(int id, string typeName, string propName, System.Collections.Hashtable handles)
        : base(id, typeName, propName, handles)
    {
        pointId = -1;
        vectorId = -1;
        // Only parsing happens here; a later ResetResolved call does the lookups once the
        // referenced items exist.
        ResetResolved();
    }

    /// <summary>
    /// Builds the record from raw point and direction arrays, with no text to parse.
    /// </summary>
    internal VectorRecord(double[] _refPoint, double[] _refVector)
    {
        Positions = new CoordinateVector(_refPoint);
        Values = new PointStringParser(_refVector);
    }

    internal override void ResetResolved() {
        isResolved = false;
        switch (state) {
            case ParseState.None:
                {
                    string line = text;
                    int index = line.IndexOf("\"");
                    while (index > -1) {
                        line = line.Remove(index, 1);
                        index = line.IndexOf("\"");
                    }
                    index = line.IndexOf("'");
                    while (index > -1) {
                        line = line.Remove(index, 1);
                        index = line.IndexOf("'");
                    }

                    string tmp = string.Empty;
                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    // Each id token loses its first character before the integer parse, and a
                    // failed parse stores -1.
                    tmp = tmp.Remove(0, 1);
                    int outInt;
                    if (!int.TryParse(tmp, out outInt))
                        pointId = -1;
                    else
                        pointId = outInt;

                    TokenReader.bwe(ref line, ref tmp);
                    tmp = tmp.Trim();
                    tmp = tmp.Remove(0, 1);
                    if (!int.TryParse(tmp, out outInt))
                        vectorId = -1;
                    else
                        vectorId = outInt;

                    isResolved = false;
                    state = ParseState.Parsed;
                    break;
                }
            case ParseState.Parsed:
                Positions = (FindById(pointId, itemTable) as CoordinateVector);
                Values = (FindById(vectorId, itemTable) as PointStringParser);
                if (Values == null) {
                    double[] d = new double[3];
                    Values = new PointStringParser(d);
                }
                if (Positions != null && Values != null) {
                    isResolved = true;
                    state = ParseState.Resolved;
                }
                break;
            case ParseState.Resolved:
                isResolved = true;
                break;
            default:
                // Do nothing
                break;
        }
    }

    /// <summary>
    /// Positions and Values must both be set. refPointId comes from CoordinateVector.dki applied to
    /// the point's array. The direction is written as its own line before the REFERENCE_PLANE line,
    /// which then lists refPointId and the direction id. Returns the id of the REFERENCE_PLANE
    /// record.
    /// </summary>
    internal int WriteVectors()
    {
        double[] h = Positions.dkh();

        double[] vec = Values.Coordinates;
        int refPointId = CoordinateVector.dki(h);
        int direction = 0;
        WriteDirection(vec, ref direction);

        string line = string.Empty;
        int idx = FileExporter.BeginRecord("REFERENCE_PLANE", ref line);
        List<int> vals = new List<int>();
        vals.Add(refPointId);
        vals.Add(direction);
        string valsString = string.Empty;
        // The first and last characters of bwf's output are removed before the two ids are
        // appended to the line.
        TokenReader.bwf(vals, ref valsString);
        valsString = valsString.Remove(0, 1);
        valsString = valsString.Remove(valsString.Length - 1, 1);
        line += valsString;
        line += TokenReader.bwa;
        FileExporter.GetWriter().WriteLine(line);
        return idx;
    }

    /// <summary>
    /// Takes a fresh id from FileExporter.NextId and returns it through direction. It then writes
    /// that id, an L marker and the three components in 16-wide invariant-culture columns. vec
    /// needs at least three entries.
    /// </summary>
    void WriteDirection(double[] vec, ref int direction)
    {
        double x = vec[0];
        double y = vec[1];
        double z = vec[2];

        direction = FileExporter.NextId();
        string val = string.Format("{0, 8} L {1, 16} {2, 16} {3, 16}", direction, x.ToString(StringTable.erk(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat), y.ToString(StringTable.erk(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat), z.ToString(StringTable.erk(-510225183), System.Globalization.CultureInfo.InvariantCulture.NumberFormat));
        FileExporter.GetWriter().WriteLine(val);
    }
}
