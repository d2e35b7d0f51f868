/*
 * Converts a block insertion to and from an IGES entity of type 408. On export, BuildChildren adds
 * a normalized transform child and splits a uniform scale out of the matrix. WriteParameters then
 * writes the block's index, a zero offset and that scale, and WriteIGES writes the directory
 * record. On import, ReadIGES parses the pointer, location and scale, and GetLocalVersion builds a
 * BlockReference from them, applying the linked transform when there is one.
 */
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;

using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;

internal sealed class BlockInsertEntity : ColoredEntity
{
    private int iBlkReferenceIndex;
    private string blkName;
    private double xLoc;
    private double yLoc;
    private double zLoc;
    private double modScaleFactor;
    private double[,] matrix;

    internal BlockInsertEntity(string BlkName, double[,] transformMatrix, colorMethodType colorMethodValue, string layerName, Color entityColor)
        : base(transformMatrix, colorMethodValue, layerName, entityColor)
    {
        xLoc = 0d;
        yLoc = 0d;
        zLoc = 0d;
        modScaleFactor = 1d;
        matrix = transformMatrix;
        blkName = BlkName;
        entityType = 408;
        trailerText = StringTable.Decode(-510419879);
    }

    internal BlockInsertEntity(int a, int b, int c, int d, bool e, bool f, int g)
        : base(a, b, c, d, e, f, g)
    {
    }

    public override void BuildChildren(ref int pointer, string units)
    {
        AppendNested(ref pointer);
        // Normalize moves the uniform scale of the matrix into modScaleFactor, so BuildChildren
        // has to run before WriteParameters.
        EntityTransformData transformData = new EntityTransformData(matrix, units).Normalize(out modScaleFactor);
        transformData.BuildChildren(ref pointer, units);
        // Set after the transform's own children are numbered and before AssignPointer, and read
        // back by GetLocalVersion.
        segmentType = pointer;
        transformData.AssignPointer(ref pointer);
        children.Add(transformData);
    }

    public override void WriteParameters(Dictionary<string, int> blockIndices)
    {
        base.WriteParameters(blockIndices);
        // Throws KeyNotFoundException if blkName is not a key of blockIndices. The offset is
        // always written as zero, so placement comes only from the transform child.
        AddInt(blockIndices[blkName], ',');
        AddDouble(0d, ',');
        AddDouble(0d, ',');
        AddDouble(0d, ',');
        AddDouble(modScaleFactor, ';');
    }

    internal override void ReadIGES(string strEntity, List<IgesEntity> HashedEntities)
    {
        string[] strSplit = IgesEntity.SplitFields(strEntity);

        iBlkReferenceIndex = devDept.Eyeshot.Translators.ReadIGES.ParsePointer(strSplit[1]);
        xLoc = devDept.Geometry.Utility.DoubleParse(strSplit[2]);
        yLoc = devDept.Geometry.Utility.DoubleParse(strSplit[3]);
        zLoc = devDept.Geometry.Utility.DoubleParse(strSplit[4]);
        // The scale field is optional: a record with five or fewer fields gets scale 1.
        modScaleFactor = strSplit.Length > 5 ? devDept.Geometry.Utility.DoubleParse(strSplit[5]) : 1d;
    }

    internal override Entity GetLocalVersion(List<IgesEntity> HashedEntities, BlockKeyedCollection UTRBlk, bool BlkScale)
    {
        var ModifiedBlkReference = new BlockReference(xLoc, yLoc, zLoc, iBlkReferenceIndex.ToString(CultureInfo.InvariantCulture), modScaleFactor, modScaleFactor, modScaleFactor, 0d);

        if (segmentType != -1)
        {
            // A pointer is halved to get its list slot, so a value of 5 reads index 2.
            var BlkReferenceData = (EntityTransformData)HashedEntities[segmentType / 2];
            ModifiedBlkReference.TransformBy(BlkReferenceData.GetTransformation());
        }

        return ModifiedBlkReference;
    }

    public override void WriteIGES(System.IO.TextWriter entitytxtWrtStrm, ref int entitiesTotalLines)
    {
        int attachedColor = 0;
        if (entityColor != null)
        {
            switch (colorMethod)
            {
                case colorMethodType.byLayer:
                    // The colour comes from the second child under byLayer and from the first
                    // otherwise; when entityColor is null, 0 is written.
                    attachedColor = children[1].GetPointerIndex();
                    break;
                default:
                    attachedColor = children[0].GetPointerIndex();
                    break;
            }
        }
        WriteRecordPair(entitytxtWrtStrm, startSequence, 0, 0, 0, attachedColor, 0, entitiesTotalLines, 0, 0);
        // Each directory entry takes two lines.
        entitiesTotalLines = entitiesTotalLines + 2;
    }
}
