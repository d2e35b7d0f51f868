/*
 * A screen-space wire line that adds a line type, start and end indices and offsets to
 * ScreenLine's points, attributes and owning entity. New lines get their ids from a static
 * counter, while a replica keeps its source's id and takes new points.
 */
using System.Collections.Generic;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.ViewportLayout;

internal sealed partial class WireScreenLine : ScreenLine
{
	/// <summary>
	/// Post-incremented by the first constructor, so each line built through it gets the next id,
	/// starting at 0.
	/// </summary>
	static int lineCounter;

	public WireLineType LineType;
	public int StartIndex;
	public int EndIndex;
	public int StartOffset;
	public int EndOffset;
	public List<double[]> VertexList;


	public WireScreenLine(double[] points, WireLineType lineType, GfxAttributesWire attributes, Entity parentEntity, Stack<BlockReference> parents, int startIndex, int endIndex, int startOffset, int endOffset, bool useTriangleStripLines = false)
		: this(points, lineCounter++, lineType, attributes, parentEntity, parents, startIndex, endIndex, startOffset, endOffset, useTriangleStripLines)
	{
	}


	/// <summary>
	/// Copies every property except the points and keeps the same LineId; triangle-strip lines are
	/// always off for the copy.
	/// </summary>
	public WireScreenLine(WireScreenLine toReplicate, double[] points)
		: this(points, toReplicate.LineId, toReplicate.LineType, toReplicate.Attributes, toReplicate.ParentEntity, toReplicate.Parents,
			toReplicate.StartIndex, toReplicate.EndIndex, toReplicate.StartOffset, toReplicate.EndOffset, false)
	{
	}

	public WireScreenLine(double[] points, int lineId, WireLineType lineType, GfxAttributesWire attributes, Entity parentEntity, Stack<BlockReference> parents, int startIndex, int endIndex, int startOffset, int endOffset, bool useTriangleStripLines)
		: base(points, attributes, lineId, parentEntity, parents, useTriangleStripLines)
	{
		StartIndex = startIndex;
		EndIndex = endIndex;
		StartOffset = startOffset;
		EndOffset = endOffset;
		LineType = lineType;
	}

	/// <summary>
	/// Sets only the offsets, leaving the base and the other fields at their defaults.
	/// </summary>
	internal WireScreenLine(int startOffset, int endOffset)
	{
		StartOffset = startOffset;
		EndOffset = endOffset;
	}
}
