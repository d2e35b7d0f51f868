using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace RobotModelConv
{
    /// <summary>
    /// Converts a robot model file (.ROBO, the teaching program's model format: Shift_JIS text, one part per "0," head
    /// row, with the part's shape rows below it) into a binary STL, in the model's millimetres. Read as that program
    /// reads it for its view: "55," rows put a 4x4 matrix (row vectors) in front of the part's transform; "1," is a
    /// box of eight corners, "2," a triangle and "3," a polygon (a fan); "21," rows list vertices that the following
    /// "20,"/"30," rows index as triangles (-1 entries skipped; "20," and a "30," row ending in -1 end the vertex
    /// list). A part whose face field (7) is 7 has no shape.
    /// </summary>
    public class ToSTL
    {
        public List<byte> GetBinaryList(string filePath)
        {
            var triangles = new List<double[][]>();
            double[] mtx = Identity();
            bool inPart = false, noShape = false;
            var vertices = new List<double[]>();
            foreach (var line in File.ReadAllLines(filePath, Encoding.GetEncoding("Shift_JIS")))
            {
                var f = line.Split(',');
                switch (f[0].Trim())
                {
                    case "0":
                        inPart = true;
                        mtx = Identity();
                        vertices.Clear();
                        noShape = f.Length > 7 && f[7].Trim() == "7";
                        break;
                    case "55" when inPart:
                        var m = Numbers(f).Take(16).ToArray();
                        if (m.Length == 16) mtx = Multiply(m, mtx);
                        break;
                    case "1" when inPart && !noShape:
                        var c = Points(f, mtx);
                        if (c.Count < 8) break;
                        foreach (var face in new[] { new[] { 0, 1, 2, 3 }, new[] { 0, 3, 7, 4 }, new[] { 0, 4, 5, 1 }, new[] { 6, 5, 4, 7 }, new[] { 6, 2, 1, 5 }, new[] { 6, 7, 3, 2 } })
                            AddFan(triangles, face.Select(i => c[i]).ToList());
                        break;
                    case "2" when inPart && !noShape:
                    case "3" when inPart && !noShape:
                        AddFan(triangles, Points(f, mtx));
                        break;
                    case "21" when inPart && !noShape:
                        vertices.AddRange(Points(f, mtx));
                        break;
                    case "20" when inPart && !noShape:
                    case "30" when inPart && !noShape:
                        var ids = Numbers(f).Select(x => (int)x).ToList();
                        var used = ids.Where(x => x != -1).ToList();
                        for (int i = 0; i + 2 < used.Count; i += 3)
                        {
                            if (used.Skip(i).Take(3).Any(x => x < 0 || x >= vertices.Count)) continue;
                            triangles.Add(new[] { vertices[used[i]], vertices[used[i + 1]], vertices[used[i + 2]] });
                        }
                        if (f[0].Trim() == "20" || ids.LastOrDefault() == -1) vertices.Clear();
                        break;
                }
            }
            return Binary(triangles);
        }

        static double[] Identity() => new double[] { 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1, 0, 0, 0, 0, 1 };

        /// <summary>The numbers after the row's code</summary>
        static IEnumerable<double> Numbers(string[] f) =>
            f.Skip(1).Select(x => x.Trim()).Where(x => x != "").Select(x => double.Parse(x, System.Globalization.CultureInfo.InvariantCulture));

        /// <summary>The row's points (three numbers each), through the part's transform</summary>
        static List<double[]> Points(string[] f, double[] m)
        {
            var n = Numbers(f).ToList();
            var points = new List<double[]>();
            for (int i = 0; i + 2 < n.Count; i += 3)
            {
                double x = n[i], y = n[i + 1], z = n[i + 2];
                points.Add(new[] { x * m[0] + y * m[4] + z * m[8] + m[12], x * m[1] + y * m[5] + z * m[9] + m[13], x * m[2] + y * m[6] + z * m[10] + m[14] });
            }
            return points;
        }

        static double[] Multiply(double[] a, double[] b)
        {
            var r = new double[16];
            for (int i = 0; i < 4; i++)
                for (int j = 0; j < 4; j++)
                    for (int k = 0; k < 4; k++)
                        r[i * 4 + j] += a[i * 4 + k] * b[k * 4 + j];
            return r;
        }

        static void AddFan(List<double[][]> triangles, List<double[]> p)
        {
            for (int k = 1; k + 1 < p.Count; k++) triangles.Add(new[] { p[0], p[k], p[k + 1] });
        }

        /// <summary>Binary STL: an 80-byte header, the count, and per triangle its normal, three corners and a zero word</summary>
        static List<byte> Binary(List<double[][]> triangles)
        {
            using (var ms = new MemoryStream())
            using (var w = new BinaryWriter(ms))
            {
                w.Write(Encoding.ASCII.GetBytes("RobotModelConv".PadRight(80)));
                w.Write((uint)triangles.Count);
                foreach (var t in triangles)
                {
                    double[] u = { t[1][0] - t[0][0], t[1][1] - t[0][1], t[1][2] - t[0][2] }, v = { t[2][0] - t[0][0], t[2][1] - t[0][1], t[2][2] - t[0][2] };
                    double[] n = { u[1] * v[2] - u[2] * v[1], u[2] * v[0] - u[0] * v[2], u[0] * v[1] - u[1] * v[0] };
                    var len = Math.Sqrt(n[0] * n[0] + n[1] * n[1] + n[2] * n[2]);
                    foreach (var x in n) w.Write((float)(len > 0 ? x / len : 0));
                    foreach (var p in t) foreach (var x in p) w.Write((float)x);
                    w.Write((ushort)0);
                }
                w.Flush();
                return ms.ToArray().ToList();
            }
        }
    }
}
