// Stand-in for Managed DirectX's Quaternion and Plane (Microsoft.DirectX), as D3DX defines them.
using System;
using System.Runtime.InteropServices;

namespace Microsoft.DirectX
{
    [StructLayout(LayoutKind.Sequential)]
    public struct Quaternion
    {
        public float X, Y, Z, W;

        public Quaternion(float valueX, float valueY, float valueZ, float valueW) { X = valueX; Y = valueY; Z = valueZ; W = valueW; }

        public static Quaternion Identity { get { return new Quaternion(0, 0, 0, 1); } }

        /// <summary>Rotation by angle (radians) about the axis (normalized first).</summary>
        public static Quaternion RotationAxis(Vector3 axis, float angle)
        {
            Vector3 a = Vector3.Normalize(axis);
            float s = (float)Math.Sin(angle / 2);
            return new Quaternion(a.X * s, a.Y * s, a.Z * s, (float)Math.Cos(angle / 2));
        }
    }

    /// <summary>The plane a·x + b·y + c·z + d = 0.</summary>
    [StructLayout(LayoutKind.Sequential)]
    public struct Plane
    {
        public float A, B, C, D;

        public Plane(float valueA, float valueB, float valueC, float valueD) { A = valueA; B = valueB; C = valueC; D = valueD; }

        /// <summary>Signed distance-like value of a point: a·x + b·y + c·z + d.</summary>
        public float Dot(Vector3 v) { return A * v.X + B * v.Y + C * v.Z + D; }
    }
}
