// Stand-in for Eyeshot's entities (devDept.Eyeshot.Entities), layers and labels: a mesh is a list of vertices and
// triangles; STL (binary or text), OBJ and STEP (faceted: POLY_LOOP faces) files are read into one.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using devDept.Geometry;

namespace devDept.Eyeshot.Entities
{
    public abstract class Entity
    {
        public string LayerName { get; set; } = "";
        public bool Selectable { get; set; } = true;
        public Color? Color { get; set; }
    }

    public class Mesh : Entity
    {
        public Point3D[] Vertices { get; set; } = new Point3D[0];
        /// <summary>Each triangle's three vertex indexes</summary>
        public int[][] Triangles { get; set; } = new int[0][];

        public static Mesh CreateBox(double width, double depth, double height)
        {
            var v = new List<Point3D>();
            foreach (var z in new[] { 0.0, height }) foreach (var (x, y) in new[] { (0.0, 0.0), (width, 0.0), (width, depth), (0.0, depth) }) v.Add(new Point3D(x, y, z));
            var quads = new[] { new[] { 0, 3, 2, 1 }, new[] { 4, 5, 6, 7 }, new[] { 0, 1, 5, 4 }, new[] { 1, 2, 6, 5 }, new[] { 2, 3, 7, 6 }, new[] { 3, 0, 4, 7 } };
            return new Mesh { Vertices = v.ToArray(), Triangles = quads.SelectMany(q => new[] { new[] { q[0], q[1], q[2] }, new[] { q[0], q[2], q[3] } }).ToArray() };
        }

        public void Translate(Vector3D v)
        {
            foreach (var p in Vertices) { p.X += v.X; p.Y += v.Y; p.Z += v.Z; }
        }

        static Mesh FromTriangles(List<Point3D[]> triangles) =>
            new Mesh { Vertices = triangles.SelectMany(x => x).ToArray(), Triangles = triangles.Select((x, i) => new[] { i * 3, i * 3 + 1, i * 3 + 2 }).ToArray() };

        /// <summary>An STL file's triangles (binary, or text "facet … vertex x y z …")</summary>
        public static Mesh ReadStl(Stream stream)
        {
            var bytes = ReadAll(stream);
            var triangles = new List<Point3D[]>();
            if (bytes.Length >= 84 && 84 + BitConverter.ToUInt32(bytes, 80) * 50L == bytes.Length)
            {
                for (int t = 0, n = (int)BitConverter.ToUInt32(bytes, 80); t < n; t++)
                {
                    int o = 84 + t * 50 + 12;
                    triangles.Add(Enumerable.Range(0, 3).Select(i => new Point3D(BitConverter.ToSingle(bytes, o + i * 12), BitConverter.ToSingle(bytes, o + i * 12 + 4), BitConverter.ToSingle(bytes, o + i * 12 + 8))).ToArray());
                }
                return FromTriangles(triangles);
            }
            var vertices = Regex.Matches(Encoding.ASCII.GetString(bytes), @"vertex\s+(\S+)\s+(\S+)\s+(\S+)").Cast<Match>().Select(m => new Point3D(Num(m.Groups[1].Value), Num(m.Groups[2].Value), Num(m.Groups[3].Value))).ToList();
            for (int i = 0; i + 2 < vertices.Count; i += 3) triangles.Add(new[] { vertices[i], vertices[i + 1], vertices[i + 2] });
            return FromTriangles(triangles);
        }

        /// <summary>An OBJ file's faces ("v x y z", "f a/… b/… c/…", fans; negative indexes count from the end)</summary>
        public static Mesh ReadObj(Stream stream)
        {
            var v = new List<Point3D>();
            var triangles = new List<Point3D[]>();
            foreach (var line in Encoding.UTF8.GetString(ReadAll(stream)).Split('\n').Select(x => x.Trim().Split(new[] { ' ', '\t' }, StringSplitOptions.RemoveEmptyEntries)).Where(x => x.Length > 0))
            {
                if (line[0] == "v" && line.Length >= 4) v.Add(new Point3D(Num(line[1]), Num(line[2]), Num(line[3])));
                if (line[0] != "f") continue;
                var f = line.Skip(1).Select(x => int.Parse(x.Split('/')[0], CultureInfo.InvariantCulture)).Select(i => i < 0 ? v.Count + i : i - 1).ToList();
                for (int k = 1; k + 1 < f.Count; k++) triangles.Add(new[] { v[f[0]], v[f[k]], v[f[k + 1]] });
            }
            return FromTriangles(triangles);
        }

        /// <summary>A STEP file's faceted faces: each POLY_LOOP's CARTESIAN_POINTs, as a fan</summary>
        public static Mesh ReadStep(Stream stream)
        {
            var text = Encoding.UTF8.GetString(ReadAll(stream));
            var records = Regex.Matches(text, @"#(\d+)\s*=\s*([A-Z_0-9]+)\s*\((.*?)\)\s*;", RegexOptions.Singleline).Cast<Match>()
                .ToDictionary(m => m.Groups[1].Value, m => (Type: m.Groups[2].Value, Args: m.Groups[3].Value));
            Point3D point(string id)
            {
                var n = Regex.Match(records[id].Args, @"\(([^()]*)\)\s*$").Groups[1].Value.Split(',').Select(Num).ToArray();
                return new Point3D(n[0], n[1], n.Length > 2 ? n[2] : 0);
            }
            var triangles = new List<Point3D[]>();
            foreach (var loop in records.Values.Where(x => x.Type == "POLY_LOOP"))
            {
                var p = Regex.Matches(loop.Args, @"#(\d+)").Cast<Match>().Select(m => m.Groups[1].Value).Where(records.ContainsKey).Select(point).ToList();
                for (int k = 1; k + 1 < p.Count; k++) triangles.Add(new[] { p[0], p[k], p[k + 1] });
            }
            return FromTriangles(triangles);
        }

        static double Num(string s) => double.Parse(s.Trim().TrimEnd('.') == "" ? "0" : s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture);

        static byte[] ReadAll(Stream stream)
        {
            using (var ms = new MemoryStream()) { stream.CopyTo(ms); return ms.ToArray(); }
        }
    }

    /// <summary>The scene's entities, each on a layer</summary>
    public class EntityList : List<Entity>
    {
        public void Add(Entity entity, string layerName)
        {
            entity.LayerName = layerName;
            Add(entity);
        }
    }
}

namespace devDept.Eyeshot.Labels
{
    /// <summary>A text at a point of the scene</summary>
    public class LeaderAndText
    {
        public Point3D Position { get; }
        public string Text { get; }
        public Font Font { get; }
        public Color Color { get; }
        public ContentAlignment Alignment { get; set; }
        public LeaderAndText(double x, double y, double z, string text, Font font, Color color, Vector2D offset)
        {
            Position = new Point3D(x, y, z);
            Text = text;
            Font = font;
            Color = color;
        }
    }
}

namespace devDept.Eyeshot
{
    public class Layer
    {
        public string Name { get; }
        public Color Color { get; set; }
        public Layer(string name) { Name = name; }
    }
}
