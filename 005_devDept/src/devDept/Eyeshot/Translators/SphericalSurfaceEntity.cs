/*
 * Maps a spherical surface to and from its file entity. For export, the constructor keeps the
 * surface's plane and radius. GenerateCoreChildrenEntities must then run to create a center point
 * and two axis lines and record their pointers, before GenerateCoreEntityBuffer writes center,
 * radius, axis and reference direction. For import, GenerateCoreIGES reads the same fields, and
 * CreateSurface rebuilds the surface from the referenced child entities.
 */
using System.Collections.Generic;
using System.Drawing;

using devDept.Geometry;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Translators;

namespace devDept.Eyeshot.Translators
{
	internal sealed class SphericalSurfaceEntity : IgesEntity
	{

		#region Spherical Surface

		private int centerPointer;
		private int axisPointer;
		private int refDirectionPointer;
		private double radius;
		private Plane plane;

		public SphericalSurfaceEntity(SphericalSurf surface, string Layer) : base("120", colorMethodType.byEntity, Layer, Color.Black)
		{
			plane = surface.Plane;
			radius = surface.Radius;

			entityType = 196;
			trailerText = "00000101";
			typeFlag = 1;
		}

		internal SphericalSurfaceEntity(int directory, int id) : base(directory, 0, 0, 0, true, false, id)
		{
		}

		public override void GenerateCoreChildrenEntities(ref int sequenceNum, string layer)
		{
			IgesEntity point = new PointEntity(plane.Origin, layer);
			// Read before AssignPointer, which takes sequenceNum by reference, so each pointer is
			// the value held just before that child's call.
			centerPointer = sequenceNum;
			point.AssignPointer(ref sequenceNum);
			children.Add(point);

			IgesEntity axis = new LineEntity(plane.AxisZ, layer);
			axisPointer = sequenceNum;
			axis.AssignPointer(ref sequenceNum);
			children.Add(axis);

			IgesEntity axis2 = new LineEntity(plane.AxisX, layer);
			refDirectionPointer = sequenceNum;
			axis2.AssignPointer(ref sequenceNum);
			children.Add(axis2);
		}

		public override void GenerateCoreEntityBuffer(Dictionary<string, int> entitiesInHeader)
		{
			base.GenerateCoreEntityBuffer(entitiesInHeader);
			AddInt(centerPointer, ',');
			AddDouble(radius, ',');
			AddInt(axisPointer, ',');
			AddInt(refDirectionPointer, ';');
		}

		internal override void GenerateCoreIGES(string line, List<IgesEntity> entities)
		{
			string[] items = IgesEntity.SplitFields(line);
			centerPointer = ReadIGES.ParsePointer(items[1]);
			MarkChildVisible(centerPointer, entities);
			radius = Utility.DoubleParse(items[2]);
			if (typeFlag == 1)
			{
				// The axis pointers are read only for typeFlag 1, matching CreateSurface.
				axisPointer = ReadIGES.ParsePointer(items[3]);
				refDirectionPointer = ReadIGES.ParsePointer(items[4]);
			}
		}

		public AnalyticSurf CreateSurface(List<IgesEntity> entities, ICurve[] trimmingCurves)
		{
			// Pointers map to list positions by integer halving; for example, pointer 7 reads
			// entities[3].
			PointEntity pointEntity = (PointEntity) entities[centerPointer / 2];

			if (typeFlag == 1)
			{
				LineEntity axis1 = (LineEntity) entities[axisPointer / 2];
				LineEntity axis2 = (LineEntity) entities[refDirectionPointer / 2];
				return new SphericalSurf(pointEntity.GetPoint(), axis1.direction, axis2.direction, radius, number);
			}
			else
			{
				// Any other typeFlag yields no surface.
				return null;
			}
		}

		#endregion

	}
}
