// Stand-in for Managed DirectX's D3DX mesh (Microsoft.DirectX.Direct3D.Mesh): vertex, index and attribute
// buffers as managed arrays; the Box, Cylinder and Sphere generators built as D3DX lays them out (centred
// on the origin, cylinder and sphere along Z, front faces clockwise); ray picking (Intersect), adjacency,
// cloning and drawing through the device.
using System;
using System.Collections.Generic;

namespace Microsoft.DirectX.Direct3D
{
    [Flags]
    public enum MeshFlags
    {
        Use32Bit = 0x001, Managed = 0x220, OptimizeAttributeSort = 0x02000000, OptimizeVertexCache = 0x04000000
    }

    /// <summary>A ray hit: the face, its barycentric U and V (hit = v0 + U(v1 - v0) + V(v2 - v0)) and the ray distance.</summary>
    public struct IntersectInformation
    {
        public int FaceIndex;
        public float U;
        public float V;
        public float Dist;
    }

    public class Mesh : IDisposable
    {
        readonly Device device;
        readonly VertexBuffer vertices;
        readonly IndexBuffer indices;
        readonly int[] attributes;
        readonly VertexFormats format;
        int[] indexCache;
        int indexVersion = -1;

        public Mesh(int numFaces, int numVertices, MeshFlags options, VertexFormats vertexFormat, Device device)
        {
            this.device = device;
            format = vertexFormat;
            bool is32 = (options & MeshFlags.Use32Bit) != 0;
            vertices = new VertexBuffer(new byte[numVertices * VertexReader.SizeOf(vertexFormat)], vertexFormat);
            indices = new IndexBuffer(new byte[numFaces * 3 * (is32 ? 4 : 2)], is32);
            attributes = new int[numFaces];
            NumberFaces = numFaces;
            NumberVertices = numVertices;
        }

        public int NumberFaces { get; private set; }
        public int NumberVertices { get; private set; }
        public VertexFormats VertexFormat { get { return format; } }
        public VertexBuffer VertexBuffer { get { return vertices; } }
        public IndexBuffer IndexBuffer { get { return indices; } }

        public void SetVertexBufferData(object data, LockFlags flags) { vertices.SetData(data, 0, flags); }
        public void SetIndexBufferData(object data, LockFlags flags) { indices.SetData(data, 0, flags); }
        public GraphicsStream LockVertexBuffer(LockFlags flags) { return vertices.Lock(0, 0, flags); }
        public void UnlockVertexBuffer() { vertices.Unlock(); }
        public GraphicsStream LockIndexBuffer(LockFlags flags) { return indices.Lock(0, 0, flags); }
        public void UnlockIndexBuffer() { indices.Unlock(); }
        public int NumberBytesPerVertex { get { return VertexReader.SizeOf(format); } }

        /// <summary>A copy of the face attributes (subset ids), written back by UnlockAttributeBuffer.</summary>
        public int[] LockAttributeBufferArray(LockFlags flags) { return (int[])attributes.Clone(); }
        public void UnlockAttributeBuffer(int[] dataAttribute) { Array.Copy(dataAttribute, attributes, Math.Min(dataAttribute.Length, attributes.Length)); }

        /// <summary>The indices, three a face.</summary>
        int[] Indices()
        {
            if (indexCache != null && indexVersion == indices.Version) return indexCache;
            int n = NumberFaces * 3;
            var idx = new int[n];
            byte[] b = indices.Data;
            for (int i = 0; i < n; i++)
                idx[i] = indices.Is32Bit ? BitConverter.ToInt32(b, i * 4) : BitConverter.ToUInt16(b, i * 2);
            indexCache = idx;
            indexVersion = indices.Version;
            return idx;
        }

        Vector3[] Positions()
        {
            var r = new VertexReader(vertices.Data, format, 0, 0);
            var p = new Vector3[NumberVertices];
            for (int i = 0; i < p.Length; i++) p[i] = r.Position(i);
            return p;
        }

        /// <summary>Draws the faces whose attribute is attributeID with the device's current states.</summary>
        public void DrawSubset(int attributeID)
        {
            int[] idx = Indices();
            int start = -1;
            for (int f = 0; f <= NumberFaces; f++)
            {
                bool inSubset = f < NumberFaces && attributes[f] == attributeID;
                if (inSubset && start < 0) start = f;
                if (!inSubset && start >= 0)
                {
                    device.DrawIndexedTriangles(vertices.Data, format, idx, start, f - start);
                    start = -1;
                }
            }
        }

        /// <summary>The nearest face the ray hits (rayDirection need not be unit length; Dist is in its units).</summary>
        public bool Intersect(Vector3 rayPos, Vector3 rayDir, out IntersectInformation closestHit)
        {
            IntersectInformation[] all;
            closestHit = new IntersectInformation();
            if (!Intersect(rayPos, rayDir, out all)) return false;
            closestHit = all[0];
            foreach (IntersectInformation h in all) if (h.Dist < closestHit.Dist) closestHit = h;
            return true;
        }

        /// <summary>Every face the ray hits, in face order.</summary>
        public bool Intersect(Vector3 rayPos, Vector3 rayDir, out IntersectInformation[] allHits)
        {
            int[] idx = Indices();
            Vector3[] p = Positions();
            var hits = new List<IntersectInformation>();
            for (int f = 0; f < NumberFaces; f++)
            {
                Vector3 v0 = p[idx[3 * f]], v1 = p[idx[3 * f + 1]], v2 = p[idx[3 * f + 2]];
                Vector3 e1 = Vector3.Subtract(v1, v0), e2 = Vector3.Subtract(v2, v0);
                Vector3 pv = Vector3.Cross(rayDir, e2);
                float det = Vector3.Dot(e1, pv);
                if (Math.Abs(det) < 1e-12f) continue;
                Vector3 tv = Vector3.Subtract(rayPos, v0);
                float u = Vector3.Dot(tv, pv) / det;
                if (u < 0 || u > 1) continue;
                Vector3 qv = Vector3.Cross(tv, e1);
                float v = Vector3.Dot(rayDir, qv) / det;
                if (v < 0 || u + v > 1) continue;
                float t = Vector3.Dot(e2, qv) / det;
                if (t < 0) continue;
                hits.Add(new IntersectInformation { FaceIndex = f, U = u, V = v, Dist = t });
            }
            allHits = hits.ToArray();
            return allHits.Length > 0;
        }

        /// <summary>For each face edge (v0-v1, v1-v2, v2-v0), the face sharing it, or -1; positions within epsilon are one.</summary>
        public void GenerateAdjacency(float epsilon, int[] adjacency)
        {
            int[] idx = Indices();
            Vector3[] p = Positions();
            var canon = new int[p.Length];
            for (int i = 0; i < p.Length; i++)
            {
                canon[i] = i;
                for (int j = 0; j < i; j++)
                    if (Math.Abs(p[i].X - p[j].X) <= epsilon && Math.Abs(p[i].Y - p[j].Y) <= epsilon && Math.Abs(p[i].Z - p[j].Z) <= epsilon) { canon[i] = canon[j]; break; }
            }
            var edges = new Dictionary<long, int>();
            for (int f = 0; f < NumberFaces; f++)
                for (int e = 0; e < 3; e++)
                    edges[Key(canon[idx[3 * f + e]], canon[idx[3 * f + (e + 1) % 3]])] = f;
            for (int f = 0; f < NumberFaces; f++)
                for (int e = 0; e < 3; e++)
                {
                    int other;
                    adjacency[3 * f + e] = edges.TryGetValue(Key(canon[idx[3 * f + (e + 1) % 3]], canon[idx[3 * f + e]]), out other) && other != f ? other : -1;
                }
        }

        static long Key(int a, int b) { return (long)a << 32 | (uint)b; }

        /// <summary>A copy with the faces sorted by attribute; faceRemap (if given) receives each new face's old index, vertexRemap each vertex's.</summary>
        public Mesh Optimize(MeshFlags flags, int[] adjacencyIn, int[] faceRemap, int[] vertexRemap, GraphicsStream errorsAndWarnings)
        {
            var order = new int[NumberFaces];
            for (int i = 0; i < order.Length; i++) order[i] = i;
            if ((flags & MeshFlags.OptimizeAttributeSort) != 0)
                order = SortedByAttribute(order);
            int[] idx = Indices();
            var m = new Mesh(NumberFaces, NumberVertices, flags & (MeshFlags.Use32Bit | MeshFlags.Managed), format, device);
            Buffer.BlockCopy(vertices.Data, 0, m.vertices.Data, 0, vertices.Data.Length);
            var newIdx = new int[idx.Length];
            for (int f = 0; f < order.Length; f++)
            {
                Array.Copy(idx, order[f] * 3, newIdx, f * 3, 3);
                m.attributes[f] = attributes[order[f]];
                if (faceRemap != null && f < faceRemap.Length) faceRemap[f] = order[f];
            }
            if (vertexRemap != null)
                for (int v = 0; v < vertexRemap.Length && v < NumberVertices; v++) vertexRemap[v] = v;
            m.SetIndices(newIdx);
            return m;
        }

        int[] SortedByAttribute(int[] order)
        {
            var list = new List<int>(order);
            var sorted = new List<int>();
            foreach (int a in new SortedSet<int>(attributes))
                foreach (int f in list) if (attributes[f] == a) sorted.Add(f);
            return sorted.ToArray();
        }

        void SetIndices(int[] idx)
        {
            if (indices.Is32Bit) indices.SetData(idx, 0, LockFlags.None);
            else
            {
                var s = new ushort[idx.Length];
                for (int i = 0; i < idx.Length; i++) s[i] = (ushort)idx[i];
                indices.SetData(s, 0, LockFlags.None);
            }
        }

        /// <summary>A copy in another vertex format: positions and normals carry over, the rest starts at zero.</summary>
        public Mesh Clone(MeshFlags options, VertexFormats vertexFormat, Device device)
        {
            var m = new Mesh(NumberFaces, NumberVertices, options, vertexFormat, device);
            var from = new VertexReader(vertices.Data, format, 0, 0);
            int stride = VertexReader.SizeOf(vertexFormat);
            bool normals = (vertexFormat & VertexFormats.Normal) != 0 && from.HasNormal;
            for (int i = 0; i < NumberVertices; i++)
            {
                Write(m.vertices.Data, i * stride, from.Position(i));
                if (normals) Write(m.vertices.Data, i * stride + 12, from.Normal(i));
            }
            m.vertices.Unlock();
            m.SetIndices(Indices());
            Array.Copy(attributes, m.attributes, attributes.Length);
            return m;
        }

        static void Write(byte[] b, int at, Vector3 v)
        {
            Buffer.BlockCopy(BitConverter.GetBytes(v.X), 0, b, at, 4);
            Buffer.BlockCopy(BitConverter.GetBytes(v.Y), 0, b, at + 4, 4);
            Buffer.BlockCopy(BitConverter.GetBytes(v.Z), 0, b, at + 8, 4);
        }

        public void Dispose() { }

        // ---- Shape generators (position + normal vertices, 16-bit indices, one subset) ----

        static Mesh Build(Device device, List<CustomVertex.PositionNormal> v, List<int> tri)
        {
            var m = new Mesh(tri.Count / 3, v.Count, MeshFlags.Managed, CustomVertex.PositionNormal.Format, device);
            m.SetVertexBufferData(v.ToArray(), LockFlags.None);
            m.SetIndices(tri.ToArray());
            return m;
        }

        /// <summary>A box centred on the origin: width along X, height along Y, depth along Z; 6 faces of 4 vertices.</summary>
        public static Mesh Box(Device device, float width, float height, float depth, GraphicsStream adjacency = null)
        {
            var v = new List<CustomVertex.PositionNormal>();
            var tri = new List<int>();
            float x = width / 2, y = height / 2, z = depth / 2;
            // Each face: normal, then its corners clockwise as seen from outside.
            AddQuad(v, tri, new Vector3(-1, 0, 0), new Vector3(-x, -y, z), new Vector3(-x, y, z), new Vector3(-x, y, -z), new Vector3(-x, -y, -z));
            AddQuad(v, tri, new Vector3(1, 0, 0), new Vector3(x, -y, -z), new Vector3(x, y, -z), new Vector3(x, y, z), new Vector3(x, -y, z));
            AddQuad(v, tri, new Vector3(0, -1, 0), new Vector3(-x, -y, z), new Vector3(-x, -y, -z), new Vector3(x, -y, -z), new Vector3(x, -y, z));
            AddQuad(v, tri, new Vector3(0, 1, 0), new Vector3(-x, y, -z), new Vector3(-x, y, z), new Vector3(x, y, z), new Vector3(x, y, -z));
            AddQuad(v, tri, new Vector3(0, 0, -1), new Vector3(-x, -y, -z), new Vector3(-x, y, -z), new Vector3(x, y, -z), new Vector3(x, -y, -z));
            AddQuad(v, tri, new Vector3(0, 0, 1), new Vector3(x, -y, z), new Vector3(x, y, z), new Vector3(-x, y, z), new Vector3(-x, -y, z));
            return Build(device, v, tri);
        }

        static void AddQuad(List<CustomVertex.PositionNormal> v, List<int> tri, Vector3 n, Vector3 a, Vector3 b, Vector3 c, Vector3 d)
        {
            int s = v.Count;
            v.Add(new CustomVertex.PositionNormal(a, n)); v.Add(new CustomVertex.PositionNormal(b, n));
            v.Add(new CustomVertex.PositionNormal(c, n)); v.Add(new CustomVertex.PositionNormal(d, n));
            tri.AddRange(new[] { s, s + 1, s + 2, s, s + 2, s + 3 });
        }

        /// <summary>
        /// A cylinder (or cone) along Z centred on the origin: radius1 at z = -length/2, radius2 at z = +length/2,
        /// slices around, stacks along, with both end caps.
        /// </summary>
        public static Mesh Cylinder(Device device, float radius1, float radius2, float length, int slices, int stacks, GraphicsStream adjacency = null)
        {
            var v = new List<CustomVertex.PositionNormal>();
            var tri = new List<int>();
            float z0 = -length / 2;
            // The side normal leans by the slope of the radius along Z.
            float slope = length != 0 ? (radius1 - radius2) / length : 0;
            var sin = new float[slices + 1];
            var cos = new float[slices + 1];
            for (int i = 0; i <= slices; i++)
            {
                double a = 2 * Math.PI * i / slices;
                sin[i] = (float)Math.Sin(a); cos[i] = (float)Math.Cos(a);
            }

            // -Z cap: centre then rim.
            int c0 = v.Count;
            v.Add(new CustomVertex.PositionNormal(new Vector3(0, 0, z0), new Vector3(0, 0, -1)));
            for (int i = 0; i < slices; i++)
                v.Add(new CustomVertex.PositionNormal(new Vector3(radius1 * sin[i], radius1 * cos[i], z0), new Vector3(0, 0, -1)));
            for (int i = 0; i < slices; i++)
                tri.AddRange(new[] { c0, c0 + 1 + i, c0 + 1 + (i + 1) % slices });

            // Side: stacks + 1 rings.
            int s0 = v.Count;
            for (int k = 0; k <= stacks; k++)
            {
                float t = (float)k / stacks;
                float r = radius1 + (radius2 - radius1) * t, z = z0 + length * t;
                for (int i = 0; i < slices; i++)
                    v.Add(new CustomVertex.PositionNormal(new Vector3(r * sin[i], r * cos[i], z), Vector3.Normalize(new Vector3(sin[i], cos[i], slope))));
            }
            for (int k = 0; k < stacks; k++)
                for (int i = 0; i < slices; i++)
                {
                    int a = s0 + k * slices + i, b = s0 + k * slices + (i + 1) % slices;
                    int c = a + slices, d = b + slices;
                    tri.AddRange(new[] { a, c, b, b, c, d });
                }

            // +Z cap.
            int c1 = v.Count;
            float z1 = length / 2;
            v.Add(new CustomVertex.PositionNormal(new Vector3(0, 0, z1), new Vector3(0, 0, 1)));
            for (int i = 0; i < slices; i++)
                v.Add(new CustomVertex.PositionNormal(new Vector3(radius2 * sin[i], radius2 * cos[i], z1), new Vector3(0, 0, 1)));
            for (int i = 0; i < slices; i++)
                tri.AddRange(new[] { c1, c1 + 1 + (i + 1) % slices, c1 + 1 + i });

            return Build(device, v, tri);
        }

        /// <summary>A sphere centred on the origin with its poles on the Z axis.</summary>
        public static Mesh Sphere(Device device, float radius, int slices, int stacks, GraphicsStream adjacency = null)
        {
            var v = new List<CustomVertex.PositionNormal>();
            var tri = new List<int>();
            v.Add(new CustomVertex.PositionNormal(new Vector3(0, 0, radius), new Vector3(0, 0, 1)));
            for (int k = 1; k < stacks; k++)
            {
                double phi = Math.PI * k / stacks;
                for (int i = 0; i < slices; i++)
                {
                    double theta = 2 * Math.PI * i / slices;
                    var n = new Vector3((float)(Math.Sin(phi) * Math.Sin(theta)), (float)(Math.Sin(phi) * Math.Cos(theta)), (float)Math.Cos(phi));
                    v.Add(new CustomVertex.PositionNormal(Vector3.Scale(n, radius), n));
                }
            }
            int south = v.Count;
            v.Add(new CustomVertex.PositionNormal(new Vector3(0, 0, -radius), new Vector3(0, 0, -1)));

            for (int i = 0; i < slices; i++)
                tri.AddRange(new[] { 0, 1 + (i + 1) % slices, 1 + i });
            for (int k = 0; k < stacks - 2; k++)
                for (int i = 0; i < slices; i++)
                {
                    int a = 1 + k * slices + i, b = 1 + k * slices + (i + 1) % slices;
                    int c = a + slices, d = b + slices;
                    tri.AddRange(new[] { a, b, c, b, d, c });
                }
            int last = 1 + (stacks - 2) * slices;
            for (int i = 0; i < slices; i++)
                tri.AddRange(new[] { south, last + i, last + (i + 1) % slices });
            return Build(device, v, tri);
        }
    }

    public static class Geometry
    {
        /// <summary>The smallest and largest coordinates of numVertices positions, stride bytes apart, from the stream's position.</summary>
        public static void ComputeBoundingBox(GraphicsStream pointsFvf, int numVertices, int stride, out Vector3 min, out Vector3 max)
        {
            byte[] b = pointsFvf.GetBuffer();
            int at = (int)pointsFvf.Position;
            min = new Vector3(float.MaxValue, float.MaxValue, float.MaxValue);
            max = new Vector3(float.MinValue, float.MinValue, float.MinValue);
            for (int i = 0; i < numVertices; i++)
            {
                var p = new Vector3(BitConverter.ToSingle(b, at + i * stride), BitConverter.ToSingle(b, at + i * stride + 4), BitConverter.ToSingle(b, at + i * stride + 8));
                min = Vector3.Minimize(min, p);
                max = Vector3.Maximize(max, p);
            }
        }
    }
}
