using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace Ralvero.Common.UI.New.UControl
{
    // A Graphviz graph written as a .dot file (IAConfig.WriteDotFile draws the task flow with it).

    public enum DotShape { Box, Ellipse, Circle }

    /// <summary>A node's style, the Graphviz style names joined ("filled,bold")</summary>
    public class DotStyle
    {
        public const string Filled = "filled";
        public const string Bold = "bold";
        public string[] Names { get; }
        public DotStyle(params string[] names) { Names = names; }
        public override string ToString() => string.Join(",", Names);
    }

    public class DotNode
    {
        public string Id { get; set; }
        public string Label { get; set; } = "";
        public double FontSize { get; set; } = 14;
        public DotShape Shape { get; set; } = DotShape.Ellipse;
        public Color FillColor { get; set; } = Color.Empty;
        public Color Color { get; set; } = Color.Empty;
        public DotStyle Style { get; set; }
    }

    public class DotEdge
    {
        public DotNode From { get; }
        public DotNode To { get; }
        public Color Color { get; set; } = Color.Black;
        public DotEdge(DotNode from, DotNode to) { From = from; To = to; }
    }

    public class DotNodes
    {
        readonly List<DotNode> list = new List<DotNode>();
        public IEnumerable<DotNode> Values => list;
        public DotNode Add()
        {
            var n = new DotNode { Id = "n" + list.Count };
            list.Add(n);
            return n;
        }
    }

    public class DotEdges
    {
        readonly List<DotEdge> list = new List<DotEdge>();
        public IEnumerable<DotEdge> Values => list;
        public DotEdge Add(DotNode from, DotNode to)
        {
            var e = new DotEdge(from, to);
            list.Add(e);
            return e;
        }
    }

    public class DotGraph
    {
        /// <summary>The drawing's largest size in inches (Graphviz "size")</summary>
        public PointF MaxSize { get; set; }
        public DotNodes Nodes { get; } = new DotNodes();
        public DotEdges Edges { get; } = new DotEdges();

        public void WriteFile(string path)
        {
            var inv = CultureInfo.InvariantCulture;
            var sb = new StringBuilder();
            sb.AppendLine("digraph G {");
            if (!MaxSize.IsEmpty) sb.AppendLine(string.Format(inv, "  size=\"{0},{1}\";", MaxSize.X, MaxSize.Y));
            foreach (var n in Nodes.Values) {
                var attrs = new List<string> {
                    "label=" + Quote(n.Label), string.Format(inv, "fontsize={0}", n.FontSize), "shape=" + n.Shape.ToString().ToLowerInvariant()
                };
                var style = n.Style?.ToString() ?? (n.FillColor.IsEmpty ? null : DotStyle.Filled);
                if (style != null) attrs.Add("style=" + Quote(style));
                if (!n.FillColor.IsEmpty) attrs.Add("fillcolor=" + Quote(Hex(n.FillColor)));
                if (!n.Color.IsEmpty) attrs.Add("color=" + Quote(Hex(n.Color)));
                sb.AppendLine("  " + Quote(n.Id) + " [" + string.Join(", ", attrs) + "];");
            }
            foreach (var e in Edges.Values)
                sb.AppendLine("  " + Quote(e.From.Id) + " -> " + Quote(e.To.Id) + " [color=" + Quote(Hex(e.Color)) + "];");
            sb.AppendLine("}");
            File.WriteAllText(path, sb.ToString(), new UTF8Encoding(false));
        }

        static string Hex(Color c) => $"#{c.R:X2}{c.G:X2}{c.B:X2}";
        static string Quote(string s) => "\"" + (s ?? "").Replace("\\", "\\\\").Replace("\"", "\\\"").Replace("\n", "\\n") + "\"";
    }
}
