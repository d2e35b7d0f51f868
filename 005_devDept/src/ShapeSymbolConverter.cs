/*
 * Reads a shape symbol's commands like a pen plotter and produces Eyeshot Line, Arc and LinearPath
 * entities in the XY plane, starting at an origin. All lengths are multiplied by `scale` and by a
 * running factor that the scale commands change. The pen position, pen up/down state, a position
 * stack and a skip-next flag are kept across commands. Sub-shapes are converted recursively from
 * the owner's Shapes table, and drawing continues from where the sub-shape ended. The end point
 * and a bounding box built from the entities' start and end points are returned.
 */
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using System;
using System.Collections.Generic;

internal sealed class ShapeSymbolConverter
{
	/// <summary>
	/// DirectionX/DirectionY give 16 step vectors around a unit square, indexed by a regular line's
	/// direction. Index 0 is (1,0), 4 is (0,1), 8 is (−1,0), 12 is (0,−1), and odd indices are
	/// half-steps such as (1,0.5).
	/// </summary>
	private static readonly double[] DirectionX = new double[]
	{
		1.0,
		1.0,
		1.0,
		0.5,
		0.0,
		-0.5,
		-1.0,
		-1.0,
		-1.0,
		-1.0,
		-1.0,
		-0.5,
		0.0,
		0.5,
		1.0,
		1.0
	};

	private static readonly double[] DirectionY = new double[]
	{
		0.0,
		0.5,
		1.0,
		1.0,
		1.0,
		1.0,
		1.0,
		0.5,
		0.0,
		-0.5,
		-1.0,
		-1.0,
		-1.0,
		-1.0,
		-1.0,
		-0.5
	};

	private static readonly double[] OctantX = new double[]
	{
		1.0,
		1.0,
		0.0,
		-1.0,
		-1.0,
		-1.0,
		0.0,
		1.0
	};

	private static readonly double[] OctantY = new double[]
	{
		0.0,
		1.0,
		1.0,
		1.0,
		0.0,
		-1.0,
		-1.0,
		-1.0
	};

	/// <summary>
	/// Every output is assigned on every path. Positions use only X and Y, and all entities lie at
	/// Z = 0.
	/// </summary>
	public static void ConvertSymbol(ShapeSymbol symbol, Point3D origin, double scale, out IEnumerable<Entity> entities, out double endX, out double endY, out Point2D minPoint, out Point2D maxPoint)
	{
		List<Entity> list = new List<Entity>();
		double currentX = origin.X;
		double currentY = origin.Y;
		double lastX = currentX;
		double lastY = currentY;
		// The pen starts down and the scale factor starts at 1.
		bool penDown = true;
		bool skipNext = false;
		double factor = 1.0;
		maxPoint = new Point2D(0.0, 0.0);
		minPoint = new Point2D(0.0, 0.0);
		Stack<Point3D> stack = new Stack<Point3D>();
		foreach (ShapeSymbolComponent current in symbol.Items)
		{
			// A VerticalOnly command causes the next component to be discarded without being run.
			if (skipNext)
			{
				skipNext = false;
			}
			else
			{
				ShapeSymbolComponentWithParams withParams = current as ShapeSymbolComponentWithParams;
				switch ((SymbolCommand)current.Command)
				{
				case SymbolCommand.PenDown:
					penDown = true;
					break;
				case SymbolCommand.PenUp:
					penDown = false;
					break;
				case SymbolCommand.DivideScale:
					// Scale commands build on each other: dividing by 2 and then multiplying by 4
					// leaves the factor at 2.
					factor /= withParams.Params[0];
					break;
				case SymbolCommand.MultiplyScale:
					factor *= withParams.Params[0];
					break;
				case SymbolCommand.PushPosition:
					// Only X and Y are stored. Popping an empty stack throws
					// InvalidOperationException, as Stack<T> does.
					stack.Push(new Point3D(currentX, currentY));
					break;
				case SymbolCommand.PopPosition:
				{
					Point2D point2D = stack.Pop();
					currentX = point2D.X;
					currentY = point2D.Y;
					break;
				}
				case SymbolCommand.SubShape:
				{
					// The sub-shape is looked up by the character code in Params[0]. If no shape
					// matches, the command is skipped. The recursive call moves the current
					// position to the sub-shape's end, and the bounds it writes are recomputed at
					// the end of this call.
					symbol.Owner.Shapes.TryGetValue((char)withParams.Params[0], out ShapeSymbol subSymbol);
					if (subSymbol != null)
					{
						IEnumerable<Entity> subEntities;
						ShapeSymbolConverter.ConvertSymbol(subSymbol, new Point3D(currentX, currentY), scale, out subEntities, out currentX, out currentY, out minPoint, out maxPoint);
						list.AddRange(subEntities);
						lastX = currentX;
						lastY = currentY;
					}
					break;
				}
				case SymbolCommand.Displacement:
				{
					// For a displacement of (3, −2) with factor 1 and scale 2 from (0,0), the pen
					// moves to (6, −4). A line is added only if the pen is down.
					lastX = currentX + (double)withParams.Params[0] * factor * scale;
					lastY = currentY + (double)withParams.Params[1] * factor * scale;
					if (penDown)
					{
						list.Add(new Line(currentX, currentY, lastX, lastY));
					}
					currentX = lastX;
					currentY = lastY;
					break;
				}
				case SymbolCommand.MultipleDisplacements:
				{
					// Params holds (dx, dy) pairs, and each pair is applied like a single
					// Displacement.
					for (int i = 0; i < withParams.Params.Length; i += 2)
					{
						lastX = currentX + (double)withParams.Params[i] * factor * scale;
						lastY = currentY + (double)withParams.Params[i + 1] * factor * scale;
						if (penDown)
						{
							list.Add(new Line(currentX, currentY, lastX, lastY));
						}
						currentX = lastX;
						currentY = lastY;
					}
					break;
				}
				case SymbolCommand.OctantArc:
				{
					// The sign of the packed value sets the direction (negative is clockwise),
					// bits 4–6 give the start octant, and bits 0–3 give the octant count. A count
					// of 0 means a full circle. For −35: octant 2 (90°), 3 octants, clockwise, so
					// the arc ends at −45°.
					int packed = (int)withParams.Params[1];
					int direction = (packed >= 0) ? 1 : -1;
					byte startOctant = (byte)((Math.Abs(packed) & 112) >> 4);
					byte octantCount = (byte)(Math.Abs(packed) & 15);
					double startAngle = Utility.DegToRad((double)(45 * (int)startOctant));
					double sweep = Utility.DegToRad((double)(45 * (int)octantCount));
					if (sweep == 0.0)
					{
						sweep = Utility.DegToRad(360.0);
					}
					double endAngle = startAngle + sweep * (double)direction;
					double radius = (double)withParams.Params[0] * factor * scale;
					// The center is placed so the current point lies on the circle at startAngle.
					// The arc's end point becomes the new position.
					Arc arc = new Arc(new Point3D(currentX - Math.Cos(startAngle) * radius, currentY - Math.Sin(startAngle) * radius, 0.0), radius, startAngle, endAngle);
					if (penDown)
					{
						list.Add(arc);
					}
					currentX = arc.EndPoint.X;
					currentY = arc.EndPoint.Y;
					lastX = currentX;
					lastY = currentY;
					break;
				}
				case SymbolCommand.FractionalArc:
				{
					double startOffset = (double)withParams.Params[0];
					double endOffset = (double)withParams.Params[1];
					double radiusHigh = (double)withParams.Params[2];
					// The radius is a two-byte value: high 1 and low 4 give 260 before scaling.
					double radius = ((double)withParams.Params[3] + 256.0 * radiusHigh) * factor * scale;
					int packed = (int)withParams.Params[4];
					int direction = (packed >= 0) ? 1 : -1;
					byte startOctant = (byte)((Math.Abs(packed) & 112) >> 4);
					byte octantCount = (byte)(Math.Abs(packed) & 15);
					double startAngle = (double)(45 * (int)startOctant);
					int count = (int)octantCount;
					// A non-zero end offset means the last octant is partial, so it is counted
					// through the offset instead.
					if (endOffset != 0.0)
					{
						count--;
					}
					double endAngle = startAngle + (double)direction * (double)count * 45.0;
					// Offsets are in units of 45/256 degrees. startAngle is still in degrees here
					// and is converted only now.
					startAngle = Utility.DegToRad(startOffset * 0.17578125 + startAngle);
					endAngle = Utility.DegToRad(endOffset * 0.17578125 + endAngle);
					Arc arc = new Arc(new Point3D(currentX - Math.Cos(startAngle) * radius, currentY - Math.Sin(startAngle) * radius, 0.0), radius, startAngle, endAngle);
					if (penDown)
					{
						list.Add(arc);
					}
					currentX = arc.EndPoint.X;
					currentY = arc.EndPoint.Y;
					lastX = currentX;
					lastY = currentY;
					break;
				}
				case SymbolCommand.BulgeArc:
				{
					lastX = currentX + (double)withParams.Params[0] * factor * scale;
					lastY = currentY + (double)withParams.Params[1] * factor * scale;
					// The bulge is scaled so that 127 gives 1. Crossing the chord with Z gives the
					// chord rotated clockwise by 90°. The arc passes through the chord's midpoint
					// moved by normal × bulge / 2. For a chord of (4,0) and bulge 127, that point
					// is the midpoint plus (0,−2), a half circle below the chord.
					double bulge = (double)withParams.Params[2] / 127.0;
					Vector3D chord = new Vector3D(lastX - currentX, lastY - currentY);
					Vector3D normal = Vector3D.Cross(chord, Vector3D.AxisZ);
					if (penDown)
					{
						Point3D startPoint = new Point3D(currentX, currentY);
						Arc arc = new Arc(startPoint, startPoint + chord / 2.0 + normal * bulge / 2.0, new Point3D(lastX, lastY), false);
						list.Add(arc);
					}
					currentX = lastX;
					currentY = lastY;
					break;
				}
				case SymbolCommand.MultipleBulgeArcs:
				{
					// Params holds (dx, dy, bulge) triples. If building an arc throws, the same
					// three points are added as a LinearPath instead.
					for (int j = 0; j < withParams.Params.Length; j += 3)
					{
						lastX = currentX + (double)withParams.Params[j] * factor * scale;
						lastY = currentY + (double)withParams.Params[j + 1] * factor * scale;
						double bulge = (double)withParams.Params[j + 2] / 127.0;
						Vector3D chord = new Vector3D(lastX - currentX, lastY - currentY);
						Vector3D normal = Vector3D.Cross(chord, Vector3D.AxisZ);
						if (penDown)
						{
							Point3D startPoint = new Point3D(currentX, currentY);
							try
							{
								Arc arc = new Arc(startPoint, startPoint + chord / 2.0 + normal * bulge / 2.0, new Point3D(lastX, lastY), false);
								list.Add(arc);
							}
							catch (Exception)
							{
								LinearPath linearPath = new LinearPath(new Point3D[]
								{
									startPoint,
									startPoint + chord / 2.0 + normal * bulge / 2.0,
									new Point3D(lastX, lastY)
								});
								list.Add(linearPath);
							}
						}
						currentX = lastX;
						currentY = lastY;
					}
					break;
				}
				case SymbolCommand.VerticalOnly:
					skipNext = true;
					break;
				case SymbolCommand.VectorLine:
				{
					// The direction indexes the 16-entry step tables, and the length scales the
					// chosen step vector.
					ShapeSymbolRegularLine regularLine = (ShapeSymbolRegularLine)current;
					lastX = currentX + (double)regularLine.Length * ShapeSymbolConverter.DirectionX[(int)regularLine.Direction] * factor * scale;
					lastY = currentY + (double)regularLine.Length * ShapeSymbolConverter.DirectionY[(int)regularLine.Direction] * factor * scale;
					if (penDown)
					{
						list.Add(new Line(currentX, currentY, lastX, lastY));
					}
					currentX = lastX;
					currentY = lastY;
					break;
				}
				default:
					// Any other command code throws NotSupportedException.
					throw new NotSupportedException();
				}
			}
		}
		entities = list;
		// The end point reported is lastX/lastY, which PopPosition does not change.
		endX = lastX;
		endY = lastY;
		// The bounds cover only each curve's start and end points, not the full sweep of an arc.
		if (list.Count > 0)
		{
			Point2D startPoint = ((ICurve)list[0]).StartPoint;
			Point2D endPoint = ((ICurve)list[0]).EndPoint;
			minPoint = new Point2D(Math.Min(startPoint.X, endPoint.X), Math.Min(startPoint.Y, endPoint.Y));
			maxPoint = new Point2D(Math.Max(startPoint.X, endPoint.X), Math.Max(startPoint.Y, endPoint.Y));
			for (int k = 1; k < list.Count; k++)
			{
				startPoint = ((ICurve)list[k]).StartPoint;
				endPoint = ((ICurve)list[k]).EndPoint;
				if (startPoint.X > maxPoint.X)
				{
					maxPoint.X = startPoint.X;
				}
				if (startPoint.Y > maxPoint.Y)
				{
					maxPoint.Y = startPoint.Y;
				}
				if (startPoint.X < minPoint.X)
				{
					minPoint.X = startPoint.X;
				}
				if (startPoint.Y < minPoint.Y)
				{
					minPoint.Y = startPoint.Y;
				}
				if (endPoint.X > maxPoint.X)
				{
					maxPoint.X = endPoint.X;
				}
				if (endPoint.Y > maxPoint.Y)
				{
					maxPoint.Y = endPoint.Y;
				}
				if (endPoint.X < minPoint.X)
				{
					minPoint.X = endPoint.X;
				}
				if (endPoint.Y < minPoint.Y)
				{
					minPoint.Y = endPoint.Y;
				}
			}
			return;
		}
		// With no entities, for example a pen-up-only glyph, the minimum is (0,0) and the maximum
		// is the final pen position.
		minPoint = new Point2D(0.0, 0.0);
		maxPoint = new Point2D(currentX, currentY);
	}
}
