/*
 * Holds an item that links two geometry items by id, a coordinate vector and a point string
 * parser, and writes them out as export records. It also defines a task record that pairs two
 * quadtree nodes for a background job, and a container of six line lists. PrimaryLinkedShape
 * resolves step by step. The first ResetResolved call parses two ids from the item text and moves
 * to Parsed. A later call looks them up in the item table and moves to Linked once the primary
 * item is found. Summarize needs PrimaryGeometry set, either by linking or by the array
 * constructor.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;

using devDept.Eyeshot;
using devDept.Geometry;

/// <summary>
/// An item whose two geometry references start as ids in its text and become object references
/// after resolution.
/// </summary>
internal sealed class PrimaryLinkedShape : ItemBase {
    internal CoordinateVector PrimaryGeometry;
    internal PointStringParser SecondaryGeometry;
    /// <summary>
    /// Ids parsed from the item text; -1 marks a token that did not parse as an integer.
    /// </summary>
    private int xnode;
    private int ynode;
    /// <summary>
    /// Sets both ids to -1 before the first ResetResolved call, so a failed parse leaves that
    /// marker; later ResetResolved calls advance resolution further.
    /// </summary>
    internal PrimaryLinkedShape(int version, string sn, string rdid, Hashtable list) : base(version, sn, rdid, list) {
        xnode = -1;
        ynode = -1;
        ResetResolved();
    }
    /// <summary>
    /// Builds an already-linked shape straight from arrays, skipping id parsing. With a null
    /// normale, SecondaryGeometry stays null and Summarize writes a zero point in its place.
    /// </summary>
    internal PrimaryLinkedShape(double[] p, double[] normale) {
        PrimaryGeometry = new CoordinateVector(p);
        if (normale != null) {
            SecondaryGeometry = new PointStringParser(normale);
        }
    }
    /// <summary>
    /// Advances one state per call, so linking from text takes at least two calls; isResolved
    /// becomes true only on reaching Linked.
    /// </summary>
    internal override void ResetResolved() {
        isResolved = false;
        ParseState st = state;
        switch (st) {
        case ParseState.Unparsed: {
            string s1 = text;
            // Drops characters from the front one at a time until the first marker no longer
            // occurs anywhere, so the kept text starts just after the first character of its last
            // occurrence.
            int cod = s1.IndexOf(StringTable.Get(-510197731));
            while (cod > -1) {
                s1 = s1.Remove(0, 1);
                cod = s1.IndexOf(StringTable.Get(-510197731));
            }
            cod = s1.IndexOf(StringTable.Get(-510197420));
            // Then deletes, in place, the first character of every occurrence of the second
            // marker.
            while (cod > -1) {
                s1 = s1.Remove(cod, 1);
                cod = s1.IndexOf(StringTable.Get(-510197420));
            }
            string s2 = string.Empty;
            // For each of the next two tokens, the first character is dropped after trimming and
            // the rest must parse as an int.
            TokenReader.NextToken(ref s1, ref s2);
            s2 = s2.Trim();
            s2 = s2.Remove(0, 1);
            int number;
            // A token that is not an integer sets the id to -1 instead of throwing.
            if (!int.TryParse(s2, out number)) {
                xnode = -1;
            } else {
                xnode = number;
            }
            TokenReader.NextToken(ref s1, ref s2);
            s2 = s2.Trim();
            s2 = s2.Remove(0, 1);
            if (!int.TryParse(s2, out number)) { ynode =  -1; }
            else {
                ynode =  number;
            }
            // The ids are read but not looked up yet; the next call does the lookup.
            isResolved = false;
            state = ParseState.Parsed;
            break; }
        case ParseState.Parsed:
            // The as casts turn an item of another type into null.
            PrimaryGeometry = FindById(xnode, itemTable) as CoordinateVector;
            SecondaryGeometry = FindById(ynode, itemTable) as PointStringParser;
            // A missing secondary item is replaced by a zero vector, so only the primary lookup
            // decides whether linking succeeds; if it fails the state stays Parsed and a later
            // call retries.
            if (SecondaryGeometry == null) {
                double[] v = new double[3];
                SecondaryGeometry = new PointStringParser(v);
            }
            if (PrimaryGeometry != null && SecondaryGeometry != null) {
                isResolved = true;
                state = ParseState.Linked;
            }
            break;
        case ParseState.Linked:
            isResolved = true;
            break;
        }
    }
    /// <summary>
    /// Copies the first three components element by element, so planeOrigin needs at least three
    /// entries and later changes to the caller's array do not reach the stored vector.
    /// </summary>
    internal void StoreCoordinates(double[] planeOrigin, string id) {
        hasVector = true;
        vector = new double[3];
        vector[0] = planeOrigin[0];
        vector[1] = planeOrigin[1];
        vector[2] = planeOrigin[2];
        vectorLabel = id;
    }
    internal int Summarize() {
        string s1, s2;
        double[] n;
        // The primary geometry is exported first, and its returned id becomes the first reference
        // of this record.
        int scr = CoordinateVector.Export(PrimaryGeometry.GetSource());

        int i = 0;
        n = new double[3];
        // Without secondary geometry a zero vector is written, so the record always has a second
        // id.
        if (SecondaryGeometry != null) {
            n = SecondaryGeometry.Coordinates;
        }
        // The point line is written before this record's line, and i receives the point's new id.
        WritePoint(n, ref i);
        s2 = string.Empty;
        int l = FileExporter.BeginRecord(StringTable.Get(-510228815), ref s2);
        List<int> ints = new List<int>();
        ints.Add(scr);
        ints.Add(i);
        s1 = string.Empty;
        // The first and last characters of the joined text are removed, and what remains is
        // appended after the record header.
        TokenReader.JoinValues(ints, ref s1);
        s1 = s1.Remove(0, 1);
        s1 = s1.Remove(s1.Length - 1, 1);
        s2 = s2 + s1;
        s2 += TokenReader.LineEnd;
        FileExporter.GetWriter().WriteLine(s2);
        // Returns the id from BeginRecord, not the point id.
        return l;
    }
    /// <summary>
    /// Only the first two components are written; a third is ignored.
    /// </summary>
    private void WritePoint(double[] p, ref int id) {
        double x = p[0];
        double y = p[1];
        id = FileExporter.NextId();
        // The invariant culture keeps the decimal separator independent of the machine's locale.
        string s = String.Format(StringTable.Get(-510228846), id, x.ToString(StringTable.Get(-510224431), CultureInfo.InvariantCulture.NumberFormat), y.ToString(StringTable.Get(-510224431), CultureInfo.InvariantCulture.NumberFormat));
        FileExporter.GetWriter().WriteLine(s);
    }
}
/// <summary>
/// One unit of work comparing two quadtree nodes with their oriented bounds, plus depth, split
/// permission and the background worker context; completed starts false.
/// </summary>
internal sealed class QuadNodePairTask {
    private OrientedBoundingRect leftBounds;
    private QuadEntityDataNode leftNode;
    private OrientedBoundingRect rightBounds;
    private QuadEntityDataNode rightNode;
    private int depth;
    private bool allowSplit;
    private WorkUnit workUnit;
    private BackgroundWorker worker;
    private DoWorkEventArgs workArgs;
    private bool completed;
    /// <summary>
    /// The two QuadTree arguments are not kept. This form starts at depth 0, passes fullQuery as
    /// allowSplit, and has no work unit or worker.
    /// </summary>
    internal QuadNodePairTask(OrientedBoundingRect rroBB, QuadTree rroTree, QuadEntityDataNode rroEDDN, OrientedBoundingRect rrwBB, QuadTree rrwTree, QuadEntityDataNode rrwEDDN, bool fullQuery = true) : this(rroBB, rroEDDN, rrwBB, rrwEDDN, 0, fullQuery, null, null, null) { } 
    internal QuadNodePairTask(OrientedBoundingRect rroBB, QuadEntityDataNode rroEDDN, OrientedBoundingRect rrwBB, QuadEntityDataNode rrwEDDN, int depth = 0, bool allowSplit = true, WorkUnit workUnit = null, BackgroundWorker worker = null, DoWorkEventArgs workArgs = null) {
        SetLeftBounds(rroBB);
        SetRightBounds(rrwBB);
        SetLeftNode(rroEDDN);
        SetRightNode(rrwEDDN);
        SetDepth(depth);
        SetAllowSplit(allowSplit);
        SetWorkUnit(workUnit);
        SetWorker(worker);
        SetWorkArgs(workArgs);
        SetCompleted(false);
    }
    internal OrientedBoundingRect GetLeftBounds() { return leftBounds; }
    internal void SetLeftBounds(OrientedBoundingRect v) {leftBounds = v;}
    internal QuadEntityDataNode GetLeftNode() { return leftNode; }
    internal void SetLeftNode(QuadEntityDataNode v) {leftNode = v;}
    internal OrientedBoundingRect GetRightBounds() { return rightBounds; }
    internal void SetRightBounds(OrientedBoundingRect v) {rightBounds = v;}
    internal QuadEntityDataNode GetRightNode() { return rightNode; }
    internal void SetRightNode(QuadEntityDataNode v) {rightNode = v;}
    internal int GetDepth() { return depth; }
    internal void SetDepth(int v) { depth = v;}
    internal bool GetAllowSplit() { return allowSplit; }
    internal void SetAllowSplit(bool v) {allowSplit = v;}
    internal WorkUnit GetWorkUnit() { return workUnit; }
    internal void SetWorkUnit(WorkUnit v) { workUnit = v;}
    internal BackgroundWorker GetWorker() { return worker; }
    internal void SetWorker(BackgroundWorker v) {worker = v;}
    internal DoWorkEventArgs GetWorkArgs() { return workArgs; }
    internal void SetWorkArgs(DoWorkEventArgs v) { workArgs = v;}
    internal bool IsCompleted() { return completed; }
    internal void SetCompleted(bool v) { completed = v;}
}
/// <summary>
/// All six lists start empty, so none is null after construction.
/// </summary>
internal sealed class ScreenLineSet {
    public List<ScreenLine> FrontLines;
    public List<ScreenLine> BackLines;
    public List<ScreenLine> TopLines;
    public List<ScreenLine> BottomLines;
    public List<ScreenLine> LeftLines;
    public List<ScreenLine> RightLines;
    public ScreenLineSet() {
        FrontLines = new List<ScreenLine>();
        BackLines = new List<ScreenLine>();
        TopLines = new List<ScreenLine>();
        BottomLines = new List<ScreenLine>();
        LeftLines = new List<ScreenLine>();
        RightLines = new List<ScreenLine>();
    }
}
