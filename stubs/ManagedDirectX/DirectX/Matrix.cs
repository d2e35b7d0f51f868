// Stand-in for Managed DirectX's Matrix (Microsoft.DirectX.Matrix), the D3DX matrix functions: row-vector
// convention (v' = v * M, so Multiply(A, B) applies A first), left-handed view and projection matrices.
using System;
using System.Runtime.InteropServices;

namespace Microsoft.DirectX
{
    [StructLayout(LayoutKind.Sequential)]
    public struct Matrix
    {
        public float M11, M12, M13, M14;
        public float M21, M22, M23, M24;
        public float M31, M32, M33, M34;
        public float M41, M42, M43, M44;

        public static Matrix Identity
        {
            get { var m = new Matrix(); m.M11 = m.M22 = m.M33 = m.M44 = 1; return m; }
        }

        float this[int r, int c]
        {
            get
            {
                switch (r * 4 + c)
                {
                    case 0: return M11; case 1: return M12; case 2: return M13; case 3: return M14;
                    case 4: return M21; case 5: return M22; case 6: return M23; case 7: return M24;
                    case 8: return M31; case 9: return M32; case 10: return M33; case 11: return M34;
                    case 12: return M41; case 13: return M42; case 14: return M43; default: return M44;
                }
            }
            set
            {
                switch (r * 4 + c)
                {
                    case 0: M11 = value; break; case 1: M12 = value; break; case 2: M13 = value; break; case 3: M14 = value; break;
                    case 4: M21 = value; break; case 5: M22 = value; break; case 6: M23 = value; break; case 7: M24 = value; break;
                    case 8: M31 = value; break; case 9: M32 = value; break; case 10: M33 = value; break; case 11: M34 = value; break;
                    case 12: M41 = value; break; case 13: M42 = value; break; case 14: M43 = value; break; default: M44 = value; break;
                }
            }
        }

        public static Matrix Multiply(Matrix left, Matrix right)
        {
            var m = new Matrix();
            for (int r = 0; r < 4; r++)
                for (int c = 0; c < 4; c++)
                    m[r, c] = left[r, 0] * right[0, c] + left[r, 1] * right[1, c] + left[r, 2] * right[2, c] + left[r, 3] * right[3, c];
            return m;
        }
        public static Matrix operator *(Matrix left, Matrix right) { return Multiply(left, right); }

        public static Matrix Translation(float offsetX, float offsetY, float offsetZ)
        {
            Matrix m = Identity; m.M41 = offsetX; m.M42 = offsetY; m.M43 = offsetZ; return m;
        }
        public static Matrix Translation(Vector3 offset) { return Translation(offset.X, offset.Y, offset.Z); }

        public static Matrix Scaling(float x, float y, float z)
        {
            Matrix m = Identity; m.M11 = x; m.M22 = y; m.M33 = z; return m;
        }
        public static Matrix Scaling(Vector3 v) { return Scaling(v.X, v.Y, v.Z); }

        public static Matrix RotationX(float angle)
        {
            float c = (float)Math.Cos(angle), s = (float)Math.Sin(angle);
            Matrix m = Identity; m.M22 = c; m.M23 = s; m.M32 = -s; m.M33 = c; return m;
        }
        public static Matrix RotationY(float angle)
        {
            float c = (float)Math.Cos(angle), s = (float)Math.Sin(angle);
            Matrix m = Identity; m.M11 = c; m.M13 = -s; m.M31 = s; m.M33 = c; return m;
        }
        public static Matrix RotationZ(float angle)
        {
            float c = (float)Math.Cos(angle), s = (float)Math.Sin(angle);
            Matrix m = Identity; m.M11 = c; m.M12 = s; m.M21 = -s; m.M22 = c; return m;
        }

        /// <summary>Rotation by angle (radians) about the axis through the origin (normalized first).</summary>
        public static Matrix RotationAxis(Vector3 axisRotation, float angle)
        {
            Vector3 a = Vector3.Normalize(axisRotation);
            float c = (float)Math.Cos(angle), s = (float)Math.Sin(angle), t = 1 - c;
            Matrix m = Identity;
            m.M11 = t * a.X * a.X + c; m.M12 = t * a.X * a.Y + s * a.Z; m.M13 = t * a.X * a.Z - s * a.Y;
            m.M21 = t * a.X * a.Y - s * a.Z; m.M22 = t * a.Y * a.Y + c; m.M23 = t * a.Y * a.Z + s * a.X;
            m.M31 = t * a.X * a.Z + s * a.Y; m.M32 = t * a.Y * a.Z - s * a.X; m.M33 = t * a.Z * a.Z + c;
            return m;
        }

        public static Matrix RotationQuaternion(Quaternion q)
        {
            Matrix m = Identity;
            m.M11 = 1 - 2 * (q.Y * q.Y + q.Z * q.Z); m.M12 = 2 * (q.X * q.Y + q.Z * q.W); m.M13 = 2 * (q.X * q.Z - q.Y * q.W);
            m.M21 = 2 * (q.X * q.Y - q.Z * q.W); m.M22 = 1 - 2 * (q.X * q.X + q.Z * q.Z); m.M23 = 2 * (q.Y * q.Z + q.X * q.W);
            m.M31 = 2 * (q.X * q.Z + q.Y * q.W); m.M32 = 2 * (q.Y * q.Z - q.X * q.W); m.M33 = 1 - 2 * (q.X * q.X + q.Y * q.Y);
            return m;
        }

        public static Matrix Invert(Matrix source) { float d; return Invert(out d, source, true); }
        public static Matrix Invert(ref float determinant, Matrix source) { return Invert(out determinant, source, true); }

        // Inverse by cofactors, in double precision; a singular matrix throws as D3DX fails.
        static Matrix Invert(out float determinant, Matrix s, bool invert)
        {
            var a = new double[16];
            for (int i = 0; i < 16; i++) a[i] = s[i / 4, i % 4];
            var inv = new double[16];
            inv[0] = a[5] * a[10] * a[15] - a[5] * a[11] * a[14] - a[9] * a[6] * a[15] + a[9] * a[7] * a[14] + a[13] * a[6] * a[11] - a[13] * a[7] * a[10];
            inv[4] = -a[4] * a[10] * a[15] + a[4] * a[11] * a[14] + a[8] * a[6] * a[15] - a[8] * a[7] * a[14] - a[12] * a[6] * a[11] + a[12] * a[7] * a[10];
            inv[8] = a[4] * a[9] * a[15] - a[4] * a[11] * a[13] - a[8] * a[5] * a[15] + a[8] * a[7] * a[13] + a[12] * a[5] * a[11] - a[12] * a[7] * a[9];
            inv[12] = -a[4] * a[9] * a[14] + a[4] * a[10] * a[13] + a[8] * a[5] * a[14] - a[8] * a[6] * a[13] - a[12] * a[5] * a[10] + a[12] * a[6] * a[9];
            inv[1] = -a[1] * a[10] * a[15] + a[1] * a[11] * a[14] + a[9] * a[2] * a[15] - a[9] * a[3] * a[14] - a[13] * a[2] * a[11] + a[13] * a[3] * a[10];
            inv[5] = a[0] * a[10] * a[15] - a[0] * a[11] * a[14] - a[8] * a[2] * a[15] + a[8] * a[3] * a[14] + a[12] * a[2] * a[11] - a[12] * a[3] * a[10];
            inv[9] = -a[0] * a[9] * a[15] + a[0] * a[11] * a[13] + a[8] * a[1] * a[15] - a[8] * a[3] * a[13] - a[12] * a[1] * a[11] + a[12] * a[3] * a[9];
            inv[13] = a[0] * a[9] * a[14] - a[0] * a[10] * a[13] - a[8] * a[1] * a[14] + a[8] * a[2] * a[13] + a[12] * a[1] * a[10] - a[12] * a[2] * a[9];
            inv[2] = a[1] * a[6] * a[15] - a[1] * a[7] * a[14] - a[5] * a[2] * a[15] + a[5] * a[3] * a[14] + a[13] * a[2] * a[7] - a[13] * a[3] * a[6];
            inv[6] = -a[0] * a[6] * a[15] + a[0] * a[7] * a[14] + a[4] * a[2] * a[15] - a[4] * a[3] * a[14] - a[12] * a[2] * a[7] + a[12] * a[3] * a[6];
            inv[10] = a[0] * a[5] * a[15] - a[0] * a[7] * a[13] - a[4] * a[1] * a[15] + a[4] * a[3] * a[13] + a[12] * a[1] * a[7] - a[12] * a[3] * a[5];
            inv[14] = -a[0] * a[5] * a[14] + a[0] * a[6] * a[13] + a[4] * a[1] * a[14] - a[4] * a[2] * a[13] - a[12] * a[1] * a[6] + a[12] * a[2] * a[5];
            inv[3] = -a[1] * a[6] * a[11] + a[1] * a[7] * a[10] + a[5] * a[2] * a[11] - a[5] * a[3] * a[10] - a[9] * a[2] * a[7] + a[9] * a[3] * a[6];
            inv[7] = a[0] * a[6] * a[11] - a[0] * a[7] * a[10] - a[4] * a[2] * a[11] + a[4] * a[3] * a[10] + a[8] * a[2] * a[7] - a[8] * a[3] * a[6];
            inv[11] = -a[0] * a[5] * a[11] + a[0] * a[7] * a[9] + a[4] * a[1] * a[11] - a[4] * a[3] * a[9] - a[8] * a[1] * a[7] + a[8] * a[3] * a[5];
            inv[15] = a[0] * a[5] * a[10] - a[0] * a[6] * a[9] - a[4] * a[1] * a[10] + a[4] * a[2] * a[9] + a[8] * a[1] * a[6] - a[8] * a[2] * a[5];
            double det = a[0] * inv[0] + a[1] * inv[4] + a[2] * inv[8] + a[3] * inv[12];
            determinant = (float)det;
            if (!invert) return s;
            if (det == 0) throw new InvalidOperationException("The matrix is singular and has no inverse.");
            var m = new Matrix();
            for (int i = 0; i < 16; i++) m[i / 4, i % 4] = (float)(inv[i] / det);
            return m;
        }

        /// <summary>Left-handed perspective projection from a vertical field of view (radians).</summary>
        public static Matrix PerspectiveFovLH(float fieldOfViewY, float aspectRatio, float znearPlane, float zfarPlane)
        {
            float ys = (float)(1 / Math.Tan(fieldOfViewY / 2)), xs = ys / aspectRatio;
            var m = new Matrix();
            m.M11 = xs; m.M22 = ys;
            m.M33 = zfarPlane / (zfarPlane - znearPlane); m.M34 = 1;
            m.M43 = -znearPlane * zfarPlane / (zfarPlane - znearPlane);
            return m;
        }

        /// <summary>Left-handed orthographic projection of a width × height view volume.</summary>
        public static Matrix OrthoLH(float width, float height, float znearPlane, float zfarPlane)
        {
            Matrix m = Identity;
            m.M11 = 2 / width; m.M22 = 2 / height;
            m.M33 = 1 / (zfarPlane - znearPlane);
            m.M43 = znearPlane / (znearPlane - zfarPlane);
            return m;
        }

        /// <summary>Left-handed view matrix of an eye looking at a target.</summary>
        public static Matrix LookAtLH(Vector3 cameraPosition, Vector3 cameraTarget, Vector3 cameraUpVector)
        {
            Vector3 z = Vector3.Normalize(Vector3.Subtract(cameraTarget, cameraPosition));
            Vector3 x = Vector3.Normalize(Vector3.Cross(cameraUpVector, z));
            Vector3 y = Vector3.Cross(z, x);
            Matrix m = Identity;
            m.M11 = x.X; m.M12 = y.X; m.M13 = z.X;
            m.M21 = x.Y; m.M22 = y.Y; m.M23 = z.Y;
            m.M31 = x.Z; m.M32 = y.Z; m.M33 = z.Z;
            m.M41 = -Vector3.Dot(x, cameraPosition); m.M42 = -Vector3.Dot(y, cameraPosition); m.M43 = -Vector3.Dot(z, cameraPosition);
            return m;
        }

        /// <summary>Scaling, then rotation about rotationCenter, then translation: Ms * Mrc⁻¹ * Mr * Mrc * Mt.</summary>
        public void AffineTransformation(float scaling, Vector3 rotationCenter, Quaternion rotation, Vector3 translation)
        {
            Matrix m = Scaling(scaling, scaling, scaling);
            m = Multiply(m, Translation(-rotationCenter.X, -rotationCenter.Y, -rotationCenter.Z));
            m = Multiply(m, RotationQuaternion(rotation));
            m = Multiply(m, Translation(rotationCenter));
            this = Multiply(m, Translation(translation));
        }

        public static bool operator ==(Matrix left, Matrix right)
        {
            for (int i = 0; i < 16; i++) if (left[i / 4, i % 4] != right[i / 4, i % 4]) return false;
            return true;
        }
        public static bool operator !=(Matrix left, Matrix right) { return !(left == right); }
        public override bool Equals(object compare) { return compare is Matrix && this == (Matrix)compare; }
        public override int GetHashCode() { int h = 0; for (int i = 0; i < 16; i++) h = h * 31 + this[i / 4, i % 4].GetHashCode(); return h; }
    }
}
