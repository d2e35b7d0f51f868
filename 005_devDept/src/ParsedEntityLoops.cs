/*
 * Holds polygon loops as lists of vertices, together with a line font and a thickness. Reading
 * goes through ResetResolved in steps: an Unparsed item parses its text into vertex ids, a name
 * and three flags. A Parsed item turns those ids into CoordinateVector objects, and from then on
 * it counts as resolved. For writing, the public constructor or the setters supply the loops
 * directly, and BuildRecord turns each vertex back into an id and writes one line through
 * FileExporter.
 */
using System;
using System.Collections;
using System.Collections.Generic;

internal sealed class ParsedEntityLoops : ItemBase
{
    private List<List<int>> chullVertexIdList;

    private string entityName;

    private bool ptAdd047;

    private bool ptAdd048;

    private bool addEntityForWiring;

    private List<int> fillVx1;

    private List<int> fillV2;

    private List<List<CoordinateVector>> vx1LocalVertices;

    private int lineFont = -1;

    private int lineThickness = -1;

    internal ParsedEntityLoops()
    {
    }

    /// <summary>
    /// Calls ResetResolved right after the base constructor, so an item whose state is Unparsed is
    /// parsed at once.
    /// </summary>
    internal ParsedEntityLoops(int colorStep
        , string VCVertex
        , string InvisibleVertices
        , Hashtable UTR)
        : base(colorStep, VCVertex, InvisibleVertices, UTR)
    {
        ResetResolved();
    }

    /// <summary>
    /// Sets the fields directly, with no text to parse, for use by BuildRecord.
    /// </summary>
    public ParsedEntityLoops(int lineFont
        , int lineThickness
        , List<List<CoordinateVector>> vertexList
        )
    {
        SetPrimaryId(lineFont);
        SetSecondaryId(lineThickness);
        SetEntityLoops(vertexList);
    }

    internal int GetPrimaryId()
    {
        return lineFont;
    }

    internal void SetPrimaryId(int value)
    {
        lineFont = value;
    }

    internal int GetSecondaryId()
    {
        return lineThickness;
    }

    internal void SetSecondaryId(int value)
    {
        lineThickness = value;
    }

    internal List<List<CoordinateVector>> GetEntityLoops()
    {
        return vx1LocalVertices;
    }

    internal void SetEntityLoops(List<List<CoordinateVector>> value)
    {
        vx1LocalVertices = value;
    }

    /// <summary>
    /// Each call moves the item at most one state forward and clears isResolved first. Parsing
    /// leaves it unresolved, so a second call is needed to resolve vertices, and any state not
    /// handled below returns at once.
    /// </summary>
    internal override void ResetResolved()
    {
        isResolved = false;
        string sVertexId, sEntityId, DecodeID;
        int iEntityId;
        List<int> iVertexIdHolder;
        int j;

        switch (state)
        {
            default:
                return;
            case ParseState.Unparsed:
                string VCVertex = text;
                sEntityId = string.Empty;
                // Font and thickness keep their earlier values, -1 by default, when these tokens
                // are not integers.
                TokenReader.NextToken(ref VCVertex, ref sEntityId);
                int iVertexIndexId;
                if (int.TryParse(sEntityId, out iVertexIndexId))
                    lineFont = iVertexIndexId;
                TokenReader.NextToken(ref VCVertex, ref sEntityId);
                if (int.TryParse(sEntityId, out iVertexIndexId))
                    lineThickness = iVertexIndexId;

                int StartV1, EndV1;
                // The loop block runs from the first "(" through the first ")(", or else through
                // ");". For "((a);)(", it keeps "(a);)", and its one loop body is "a".
                StartV1 = VCVertex.IndexOf("(");
                EndV1 = VCVertex.IndexOf(")(");
                if (EndV1 < 0)
                    EndV1 = VCVertex.IndexOf(");");
                chullVertexIdList = new List<List<int>>();
                sVertexId = VCVertex.Substring(StartV1 + 1, EndV1 - StartV1);


                DecodeID = string.Empty;
                int i = -1;
                while (sVertexId.IndexOf("(") >= 0)
                {
                    StartV1 = sVertexId.IndexOf("(");
                    int TempEndV1 = sVertexId.IndexOf(");");
                    iVertexIdHolder = new List<int>();
                    string V2 = sVertexId.Substring(StartV1 + 1, TempEndV1 - StartV1 - 1);
                    while (V2.Length > 0)
                    {
                        TokenReader.NextToken(ref V2, ref DecodeID);
                        DecodeID = DecodeID.Trim();
                        // The first character of each trimmed token is dropped before parsing, and
                        // an id that does not parse is stored as -1.
                        DecodeID = DecodeID.Remove(0, 1);
                        if (int.TryParse(DecodeID, out i))
                            j = i;
                        else
                            j = -1;

                        iVertexIdHolder.Add(j);
                    }
                    chullVertexIdList.Add(iVertexIdHolder);

                    int TempEnd = sVertexId.IndexOf(");");

                    // Cuts the text through the ")" of ");", so the next pass finds the next
                    // loop's "(".
                    sVertexId = sVertexId.Remove(0, TempEnd + 1);
                }
                // Skips the closing marker and one more character before the name and flag tokens.
                VCVertex = VCVertex.Remove(0, EndV1 + 3);

                TokenReader.NextToken(ref VCVertex, ref sEntityId);
                entityName = sEntityId;

                TokenReader.NextToken(ref VCVertex, ref sEntityId);
                // Only the exact token "T" sets a flag; any other value clears it.
                if (sEntityId == "T")
                    ptAdd047 = true;
                else
                    ptAdd047 = false;

                TokenReader.NextToken(ref VCVertex, ref sEntityId);
                if (sEntityId == "T")
                    ptAdd048 = true;
                else
                    ptAdd048 = false;

                TokenReader.NextToken(ref VCVertex, ref sEntityId);
                if (sEntityId == "T")
                    addEntityForWiring = true;
                else
                    addEntityForWiring = false;

                isResolved = false;
                state = ParseState.Parsed;
                return;
            case ParseState.Parsed:
                // FindById uses as, so an id that is missing or not a CoordinateVector adds null
                // to its loop.
                vx1LocalVertices = new List<List<CoordinateVector>>();
                for (int k = 0; k < chullVertexIdList.Count; k++)
                {
                    List<int> iVertexIDList = chullVertexIdList[k];
                    List<CoordinateVector> vx1Vertices = new List<CoordinateVector>();
                    for (int n = 0; n < iVertexIDList.Count; n++)
                    {
                        iEntityId = iVertexIDList[n];
                        CoordinateVector localVertex = FindById(iEntityId, itemTable) as CoordinateVector;
                        vx1Vertices.Add(localVertex);
                    }
                    vx1LocalVertices.Add(vx1Vertices);
                }
                // With no loops the state stays Parsed and isResolved stays false, so a later call
                // tries again.
                if (vx1LocalVertices.Count > 0)
                {
                    isResolved = true;
                    state = ParseState.Resolved;
                    return;
                }
                break;

            case ParseState.Resolved:
                isResolved = true;
                break;
        }
    }

    internal int BuildRecord()
    {
        string localEntityData, localEntityID = string.Empty;
        int i, j, k;
        // Gives font and thickness, each followed by the same decoded separator.
        string localVertexReferenceIDs = System.Convert.ToString(lineFont) + StringTable.Decode(-510142168) + System.Convert.ToString(lineThickness) + StringTable.Decode(-510142168);
        localEntityData = string.Empty;
        List<List<int>> localVertexReferenceIDMatrix = new List<List<int>>();
        // Every loop is written with its own length. An empty outer list throws here.
        int vx1Vertices_Count = vx1LocalVertices.Count; int iVertexIDList_Count = vx1LocalVertices[0].Count;
        int iEntityID;
        for (i = 0; i < vx1Vertices_Count; i++)
        {
            List<int> localVertexRefList = new List<int>();

            for (j = 0; j < vx1LocalVertices[i].Count; j++)
            {
                iEntityID = CoordinateVector.GetIndex(vx1LocalVertices[i][j].GetHandle());
                localVertexRefList.Add(iEntityID);
            }
            localVertexReferenceIDMatrix.Add(localVertexRefList);
        }
        string localListString = string.Empty;
        // Formats each loop's ids as a separate inner list.
        TokenReader.FormatIdMatrix(localVertexReferenceIDMatrix, ref localListString);
        localEntityData += localListString;

        string localPt4 = StringTable.Decode(-510222846);
        string localPt6 = StringTable.Decode(-510222820);
        // The last three fields share one decoded value.
        string localPt7 = StringTable.Decode(-510222820);
        string localBlankLabel = StringTable.Decode(-510222820);


        localEntityID = string.Empty;
        // BeginRecord starts the line and returns the value this method returns. The line is
        // written in this order: prefix, font and thickness, ids, fixed fields, and line end.
        k = FileExporter.BeginRecord(StringTable.Decode(-510222749), ref localEntityID);
        localEntityID += localVertexReferenceIDs;
        localEntityID += localEntityData;
        localEntityID += localPt4;
        localEntityID += localPt6;
        localEntityID += localPt7;
        localEntityID += localBlankLabel;
        localEntityID += TokenReader.LineEnd;

        FileExporter.GetWriter().WriteLine(localEntityID);
        return k;
    }
}
