/*
 * Holds a loop as an array of edge records and converts it to and from comma-separated fields. The
 * public constructor builds one record per oriented edge with a one-based curve index; the writer
 * emits the count and then five fields per record, and the reader parses them back, subtracting
 * one from the curve field and checking bounds before each read.
 */
using System.Collections.Generic;
using devDept.Eyeshot.Entities;
using Translators = devDept.Eyeshot.Translators;

internal sealed class SolidLoopEntity : IgesEntity {
    public IndexedFace[] Segments;

    public SolidLoopEntity(int a, Solid3D.Loop b, string c) : base(StringTable.erk(-510143110), colorMethodType.byEntity, c, System.Drawing.Color.Black) {
        int count = b.Segments.Length;
        Segments = new IndexedFace[count];
        for (int i = 0; i < count; i++) {
            Solid3D.OrientedEdge oe = b.Segments[i];
            // CurveIndex is stored plus one and the reader subtracts one, so an index of 4 is
            // written as 5 and reads back as 4.
            Segments[i] = new IndexedFace(0, a, oe.CurveIndex + 1, oe.Sense);
        }

        entityType = 508;
        trailerText = StringTable.erk(-510412671);
    }

    internal SolidLoopEntity(int a, int b) : base(a, 0, 0, 0, true, false, b) { }

    /// <summary>
    /// Writes the segment count, then five fields per segment. With no segments the count ends the
    /// record with ';'; otherwise the last segment is written after the loop and ends it with ';'.
    /// </summary>
    public override void __n049bafe87a59e1efaf1d3e47(Dictionary<string, int> b) {

        base.__n049bafe87a59e1efaf1d3e47(b);

        int count = Segments.Length;
        if (count == 0) {
            AddInt(count, ';');
            return;
        }
        AddInt(count, ',');
        int i;
        for (i = 0; i < count - 1; i++) {
            IndexedFace oe = Segments[i];
            AddInt(oe.first, ',');
            AddInt(oe.second, ',');
            AddInt(oe.third, ',');
            AddFlag(oe.isValid, ',');
            // The fifth field is always 0, so the reader finds no child-curve pairs in records
            // written here.
            AddInt(0, ',');
        }

        IndexedFace ol = Segments[i];
        AddInt(ol.first, ',');
        AddInt(ol.second, ',');
        AddInt(ol.third, ',');
        AddFlag(ol.isValid, ',');
        AddInt(0, ';');
    }

    internal override void __n049bafe87a59e1efaf1d3e47(string a, List<IgesEntity> lines) {
        string[] subStrings = SplitFields(a);

        if (subStrings.Length < 2)
            throw new System.IO.InvalidDataException();

        int count = Translators.ReadIGES.khv(subStrings[1]);
        // Each record needs five fields after the two leading ones: with 12 fields, (12 - 2) / 5
        // allows at most 2 records.
        if (count < 0 || count > (subStrings.Length - 2) / 5)
            throw new System.IO.InvalidDataException();

        Segments = new IndexedFace[count];

        int col = 2;
        int l;
        for (int i = 0; i < count; i++) {
            if (subStrings.Length - col < 5)
                throw new System.IO.InvalidDataException();

            // Fields are consumed in order; only a fourth field of exactly 1 gives true.
            IndexedFace oe = new IndexedFace(Translators.ReadIGES.khv(subStrings[col++]), Translators.ReadIGES.khv(subStrings[col++]),
                             Translators.ReadIGES.khv(subStrings[col++]) - 1, Translators.ReadIGES.khv(subStrings[col++]) == 1);

            int curveCount = Translators.ReadIGES.khv(subStrings[col++]);
            // Each child curve takes two fields, a type and an entity index, so the count is
            // capped at half the remaining fields.
            if (curveCount > (subStrings.Length - col) / 2)
                throw new System.IO.InvalidDataException();

            if (curveCount > 0) {
                for (l = 0; l < curveCount; l++) {
                    int type = Translators.ReadIGES.khv(subStrings[col++]);
                    int entityIndex = Translators.ReadIGES.khv(subStrings[col++]);
                    // Each referenced entity index is passed with lines to MarkChildVisible.
                    MarkChildVisible(entityIndex, lines);
                }
            }

            Segments[i] = oe;
        }
    }
} // SolidLoopEntity
