/*
 * Stores a 3D box as two corner points, set by the constructor or setters and returned as stored.
 */
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
	internal sealed class Box3D
	{
		Point3D min;

		public Point3D GetMinPoint()
		{
			return min;
		}

		public void SetMinPoint(Point3D a)
		{
			min = a;
		}

		Point3D max;

		public Point3D GetMaxPoint()
		{
			return max;
		}

		public void SetMaxPoint(Point3D a)
		{
			max = a;
		}

		/// <summary>
		/// Uses a as minimum and b as maximum exactly as passed, without comparing or swapping
		/// them.
		/// </summary>
		public Box3D(Point3D a, Point3D b)
		{
			SetMinPoint(a);
			SetMaxPoint(b);
		}
	}
}
