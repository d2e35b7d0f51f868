// Stand-in for devDept.Geometry (Eyeshot's geometry types): points, vectors and planes, with the members the tree calls.
using System;
namespace devDept.Geometry
{
    public class Point2D
    {
        public double X { get; set; }
        public double Y { get; set; }
        public Point2D(double x, double y) { X = x; Y = y; }
    }

    public class Point3D
    {
        public double X { get; set; }
        public double Y { get; set; }
        public double Z { get; set; }
        public Point3D(double x, double y, double z) { X = x; Y = y; Z = z; }
    }

    public class Vector2D
    {
        public double X { get; set; }
        public double Y { get; set; }
        public Vector2D(double x, double y) { X = x; Y = y; }
    }

    public class Vector3D : Point3D
    {
        public Vector3D(double x, double y, double z) : base(x, y, z) { }
        public static Vector3D Subtract(Point3D a, Point3D b) => new Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
    }

    /// <summary>A plane: its origin and its two axes</summary>
    public class Plane
    {
        public Point3D Origin { get; }
        public Vector3D AxisX { get; }
        public Vector3D AxisY { get; }
        public Plane(Point3D origin, Vector3D axisX, Vector3D axisY) { Origin = origin; AxisX = axisX; AxisY = axisY; }
        /// <summary>The plane through origin whose normal is given: its axes are two unit vectors across the normal</summary>
        public Plane(Point3D origin, Vector3D normal)
        {
            Origin = origin;
            var n = Unit(normal.X, normal.Y, normal.Z);
            var t = Math.Abs(n.X) < 0.9 ? new Vector3D(1, 0, 0) : new Vector3D(0, 1, 0);
            AxisX = Unit(n.Y * t.Z - n.Z * t.Y, n.Z * t.X - n.X * t.Z, n.X * t.Y - n.Y * t.X);
            AxisY = Unit(n.Y * AxisX.Z - n.Z * AxisX.Y, n.Z * AxisX.X - n.X * AxisX.Z, n.X * AxisX.Y - n.Y * AxisX.X);
        }

        static Vector3D Unit(double x, double y, double z)
        {
            var len = Math.Sqrt(x * x + y * y + z * z);
            return len > 0 ? new Vector3D(x / len, y / len, z / len) : new Vector3D(0, 0, 1);
        }

        public static Plane XY => new Plane(new Point3D(0, 0, 0), new Vector3D(1, 0, 0), new Vector3D(0, 1, 0));
        public static Plane ZY => new Plane(new Point3D(0, 0, 0), new Vector3D(0, 0, 1), new Vector3D(0, 1, 0));
        public static Plane ZX => new Plane(new Point3D(0, 0, 0), new Vector3D(0, 0, 1), new Vector3D(1, 0, 0));

        /// <summary>The plane moved by distance along its normal</summary>
        public Plane Offset(double distance)
        {
            var n = new Vector3D(AxisX.Y * AxisY.Z - AxisX.Z * AxisY.Y, AxisX.Z * AxisY.X - AxisX.X * AxisY.Z, AxisX.X * AxisY.Y - AxisX.Y * AxisY.X);
            return new Plane(new Point3D(Origin.X + n.X * distance, Origin.Y + n.Y * distance, Origin.Z + n.Z * distance), AxisX, AxisY);
        }
    }
}

namespace devDept.Graphics
{
    /// <summary>How a viewport's background is painted</summary>
    public enum backgroundStyleType { Solid, LinearGradient }
}
