using System;

namespace Ralvero.Common.Data
{
    /// <summary>A point (or a move) in three dimensions with float coordinates; NaN marks an axis that is not given</summary>
    public struct Point3DF
    {
        public float X { get; set; }
        public float Y { get; set; }
        public float Z { get; set; }

        public Point3DF(float x, float y, float z)
        {
            X = x;
            Y = y;
            Z = z;
        }

        public static Point3DF operator +(Point3DF a, Point3DF b) => new Point3DF(a.X + b.X, a.Y + b.Y, a.Z + b.Z);
        public static Point3DF operator -(Point3DF a, Point3DF b) => new Point3DF(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
        public static Point3DF operator /(Point3DF a, float d) => new Point3DF(a.X / d, a.Y / d, a.Z / d);

        /// <summary>The straight distance to the other point</summary>
        public double GetDistance(Point3DF other)
            => Math.Sqrt(Math.Pow(X - other.X, 2) + Math.Pow(Y - other.Y, 2) + Math.Pow(Z - other.Z, 2));

        public override string ToString() => $"{X},{Y},{Z}";
    }
}
