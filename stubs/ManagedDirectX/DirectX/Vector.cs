// Stand-in for Managed DirectX's vector types (Microsoft.DirectX.Vector2, Vector3), with the math as
// D3DX defines it: row vectors multiplied on the left of a matrix, left-handed coordinates.
using System;
using System.Globalization;
using System.Runtime.InteropServices;
using Microsoft.DirectX.Direct3D;

namespace Microsoft.DirectX
{
    [StructLayout(LayoutKind.Sequential)]
    public struct Vector2
    {
        public float X;
        public float Y;

        public Vector2(float valueX, float valueY) { X = valueX; Y = valueY; }

        public float Length() { return (float)Math.Sqrt(X * X + Y * Y); }
        public static float Length(Vector2 source) { return source.Length(); }
        public static float Dot(Vector2 left, Vector2 right) { return left.X * right.X + left.Y * right.Y; }

        public override string ToString() { return string.Format(CultureInfo.CurrentCulture, "X: {0} Y: {1}", X, Y); }
    }

    [StructLayout(LayoutKind.Sequential)]
    public struct Vector3
    {
        public float X;
        public float Y;
        public float Z;

        public Vector3(float valueX, float valueY, float valueZ) { X = valueX; Y = valueY; Z = valueZ; }

        public float Length() { return (float)Math.Sqrt(X * X + Y * Y + Z * Z); }
        public static float Length(Vector3 source) { return source.Length(); }

        /// <summary>Makes this vector unit length (a zero vector stays zero).</summary>
        public void Normalize() { this = Normalize(this); }
        public static Vector3 Normalize(Vector3 source)
        {
            float l = source.Length();
            return l > 0 ? new Vector3(source.X / l, source.Y / l, source.Z / l) : new Vector3();
        }

        public static Vector3 Add(Vector3 left, Vector3 right) { return new Vector3(left.X + right.X, left.Y + right.Y, left.Z + right.Z); }
        public static Vector3 Subtract(Vector3 left, Vector3 right) { return new Vector3(left.X - right.X, left.Y - right.Y, left.Z - right.Z); }
        public static Vector3 Scale(Vector3 source, float scalingFactor) { return new Vector3(source.X * scalingFactor, source.Y * scalingFactor, source.Z * scalingFactor); }
        public static float Dot(Vector3 left, Vector3 right) { return left.X * right.X + left.Y * right.Y + left.Z * right.Z; }
        public static Vector3 Cross(Vector3 left, Vector3 right)
        {
            return new Vector3(left.Y * right.Z - left.Z * right.Y, left.Z * right.X - left.X * right.Z, left.X * right.Y - left.Y * right.X);
        }
        public static Vector3 Minimize(Vector3 left, Vector3 right) { return new Vector3(Math.Min(left.X, right.X), Math.Min(left.Y, right.Y), Math.Min(left.Z, right.Z)); }
        public static Vector3 Maximize(Vector3 left, Vector3 right) { return new Vector3(Math.Max(left.X, right.X), Math.Max(left.Y, right.Y), Math.Max(left.Z, right.Z)); }

        /// <summary>(x, y, z, 1) times the matrix, divided by the resulting w.</summary>
        public static Vector3 TransformCoordinate(Vector3 source, Matrix sourceMatrix)
        {
            Matrix m = sourceMatrix;
            float x = source.X * m.M11 + source.Y * m.M21 + source.Z * m.M31 + m.M41;
            float y = source.X * m.M12 + source.Y * m.M22 + source.Z * m.M32 + m.M42;
            float z = source.X * m.M13 + source.Y * m.M23 + source.Z * m.M33 + m.M43;
            float w = source.X * m.M14 + source.Y * m.M24 + source.Z * m.M34 + m.M44;
            return new Vector3(x / w, y / w, z / w);
        }

        /// <summary>(x, y, z, 0) times the matrix: rotation and scale without translation.</summary>
        public static Vector3 TransformNormal(Vector3 source, Matrix sourceMatrix)
        {
            Matrix m = sourceMatrix;
            return new Vector3(
                source.X * m.M11 + source.Y * m.M21 + source.Z * m.M31,
                source.X * m.M12 + source.Y * m.M22 + source.Z * m.M32,
                source.X * m.M13 + source.Y * m.M23 + source.Z * m.M33);
        }


        /// <summary>Object space to screen space: world, view, projection, then the viewport.</summary>
        public static Vector3 Project(Vector3 v, Viewport viewport, Matrix projection, Matrix view, Matrix world)
        {
            Vector3 p = TransformCoordinate(v, Matrix.Multiply(Matrix.Multiply(world, view), projection));
            return new Vector3(
                viewport.X + (1 + p.X) * viewport.Width / 2,
                viewport.Y + (1 - p.Y) * viewport.Height / 2,
                viewport.MinZ + p.Z * (viewport.MaxZ - viewport.MinZ));
        }

        /// <summary>Screen space back to object space, the inverse of Project.</summary>
        public static Vector3 Unproject(Vector3 v, Viewport viewport, Matrix projection, Matrix view, Matrix world)
        {
            Matrix inv = Matrix.Invert(Matrix.Multiply(Matrix.Multiply(world, view), projection));
            var p = new Vector3(
                2 * (v.X - viewport.X) / viewport.Width - 1,
                1 - 2 * (v.Y - viewport.Y) / viewport.Height,
                (v.Z - viewport.MinZ) / (viewport.MaxZ - viewport.MinZ));
            return TransformCoordinate(p, inv);
        }


        public static Vector3 operator +(Vector3 left, Vector3 right) { return Add(left, right); }
        public static Vector3 operator -(Vector3 left, Vector3 right) { return Subtract(left, right); }
        public static Vector3 operator -(Vector3 vec) { return new Vector3(-vec.X, -vec.Y, -vec.Z); }
        public static Vector3 operator *(Vector3 left, float right) { return Scale(left, right); }
        public static Vector3 operator *(float left, Vector3 right) { return Scale(right, left); }
        public static bool operator ==(Vector3 left, Vector3 right) { return left.X == right.X && left.Y == right.Y && left.Z == right.Z; }
        public static bool operator !=(Vector3 left, Vector3 right) { return !(left == right); }
        public override bool Equals(object compare) { return compare is Vector3 && this == (Vector3)compare; }
        public override int GetHashCode() { return X.GetHashCode() ^ Y.GetHashCode() * 31 ^ Z.GetHashCode() * 17; }
        public override string ToString() { return string.Format(CultureInfo.CurrentCulture, "X: {0} Y: {1} Z: {2}", X, Y, Z); }
    }
}

namespace Microsoft.DirectX.Direct3D
{
    /// <summary>The rectangle of the render target drawn into, and its depth range.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct Viewport
    {
        public int X;
        public int Y;
        public int Width;
        public int Height;
        public float MinZ;
        public float MaxZ;
    }
}
