// Stand-in for Eyeshot's viewport control (devDept.Eyeshot.ViewportLayout) and the settings, grid and toolbar types
// the tree calls: the scene's entities, layers, grids and labels are kept, and painted with GDI+ in a trimetric view
// fitted to the scene (flat-lit triangles, back to front, then the labels); no interaction beyond the settings kept.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using devDept.Eyeshot.Entities;
using devDept.Eyeshot.Labels;
using devDept.Geometry;

namespace devDept.Eyeshot
{
    public enum modifierKeys { None, Ctrl, Shift, Alt }

    public class MouseButton
    {
        public MouseButton(mouseButtonsZPR button, modifierKeys modifierKeys) : this(button == mouseButtonsZPR.Left ? MouseButtons.Left : button == mouseButtonsZPR.Right ? MouseButtons.Right : MouseButtons.Middle, modifierKeys) { }
        public MouseButtons Button { get; }
        public modifierKeys ModifierKeys { get; }
        public MouseButton(MouseButtons button, modifierKeys modifierKeys) { Button = button; ModifierKeys = modifierKeys; }
    }

    public class PanSettings { public MouseButton MouseButton { get; set; } public PanSettings() { } public PanSettings(MouseButton button, params object[] settings) { MouseButton = button; } }
    public class RotateSettings { public MouseButton MouseButton { get; set; } public RotateSettings() { } public RotateSettings(MouseButton button, params object[] settings) { MouseButton = button; } }
    public class DisplayModeSettings { public bool ShowEdges { get; set; } = true; public bool ShowInternalWires { get; set; } }
    public class VisibleItem { public bool Visible { get; set; } = true; public Font LabelFont { get; set; } }
    public class CoordinateSystemIcon : VisibleItem { public CoordinateSystemIcon() { } public CoordinateSystemIcon(params object[] settings) { } }
    public class OriginSymbol : VisibleItem { public OriginSymbol() { } public OriginSymbol(params object[] settings) { } }
    public class ViewCubeIcon : VisibleItem
    {
        public ViewCubeIcon() { }
        public ViewCubeIcon(params object[] settings) { }
        public Font Font { get; set; }
        public Quaternion InitialRotation { get; set; }
        public bool ShowRing { get; set; } = true;
        public bool Lighting { get; set; }
        public Color TextColor { get; set; } = Color.Black;
    }

    public class ToolBarButton
    {
        public enum styleType { PushButton, ToggleButton }
        public ToolBarButton() { }
        /// <summary>The designer's button: its name, style, and whether it is pushed and shown</summary>
        public ToolBarButton(string name, styleType style, bool pushed, bool visible) { Pushed = pushed; Visible = visible; }
        public bool Visible { get; set; } = true;
        public bool Pushed { get; set; }
    }
    public class ZoomToolBarButton : ToolBarButton { public ZoomToolBarButton() { } public ZoomToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }
    public class PanToolBarButton : ToolBarButton { public PanToolBarButton() { } public PanToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }
    public class RotateToolBarButton : ToolBarButton { public RotateToolBarButton() { } public RotateToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }
    public class HomeToolBarButton : ToolBarButton { public HomeToolBarButton() { } public HomeToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }
    public class MagnifyingGlassToolBarButton : ToolBarButton { public MagnifyingGlassToolBarButton() { } public MagnifyingGlassToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }
    public class ZoomFitToolBarButton : ToolBarButton { public ZoomFitToolBarButton() { } public ZoomFitToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }
    public class ZoomWindowToolBarButton : ToolBarButton { public ZoomWindowToolBarButton() { } public ZoomWindowToolBarButton(string name, styleType style, bool pushed, bool visible) : base(name, style, pushed, visible) { } }

    public class ToolBar
    {
        public enum positionType { HorizontalTopCenter }
        public ToolBar() { }
        public ToolBar(positionType position, bool visible, ToolBarButton[] buttons) { Buttons.Clear(); Buttons.AddRange(buttons); }
        public List<ToolBarButton> Buttons { get; } = new List<ToolBarButton>
        {
            new HomeToolBarButton(), new MagnifyingGlassToolBarButton(), new ZoomWindowToolBarButton(), new ZoomToolBarButton(),
            new PanToolBarButton(), new RotateToolBarButton(), new ZoomFitToolBarButton(),
        };
    }

    /// <summary>A grid on a plane, from Min to Max in the plane's axes, a line every Step</summary>
    public class Grid
    {
        public Grid() { }
        /// <summary>The designer's grid: its extent, step and plane (its colours and flags are not drawn)</summary>
        public Grid(Point2D min, Point2D max, double step, Plane plane, params object[] settings) { Min = min; Max = max; Step = step; Plane = plane; }
        public Plane Plane { get; set; } = Plane.XY;
        public Point2D Min { get; set; } = new Point2D(-100, -100);
        public Point2D Max { get; set; } = new Point2D(100, 100);
        public double Step { get; set; } = 10;
        public bool Visible { get; set; } = true;
        public Color MajorLineColor { get; set; } = Color.FromArgb(150, 150, 150);
        public Color ColorAxisX { get; set; } = Color.Red;
        public Color ColorAxisY { get; set; } = Color.Green;
        public Color BorderColor { get; set; } = Color.Gray;
    }

    public class LayerList : List<Layer> { }

    public partial class ViewportLayout : UserControl
    {
        public ViewportLayout()
        {
            DoubleBuffered = true;
            BackColor = Color.White;
        }

        /// <summary>The library's unlock call: the key is kept, nothing is checked here</summary>
        public void Unlock(string key) => UnlockKey = key;
        string UnlockKey { get; set; }

        public PanSettings Pan { get; } = new PanSettings();
        public RotateSettings Rotate { get; } = new RotateSettings();
        public CoordinateSystemIcon CoordinateSystemIcon { get; } = new CoordinateSystemIcon();
        public OriginSymbol OriginSymbol { get; } = new OriginSymbol();
        public ViewCubeIcon ViewCubeIcon { get; } = new ViewCubeIcon();
        public ToolBar ToolBar { get; } = new ToolBar();
        public DisplayModeSettings Shaded { get; set; } = new DisplayModeSettings();
        public DisplayModeSettings Rendered { get; set; } = new DisplayModeSettings();
        public EntityList Entities { get; } = new EntityList();
        public LayerList Layers { get; } = new LayerList();
        public List<LeaderAndText> Labels { get; } = new List<LeaderAndText>();
        public Grid[] Grids { get; set; } = { new Grid() };

        public override void Refresh() => base.Refresh();

        /// <summary>The scene's points projected to the control (trimetric: turned about Z, then tilted), fitted with a margin</summary>
        Func<Point3D, (PointF P, double Depth)> Projection(IEnumerable<Point3D> all)
        {
            double a = Math.PI / 6, b = Math.PI / 3;
            (double X, double Y, double D) turn(Point3D p)
            {
                double x = p.X * Math.Cos(a) - p.Y * Math.Sin(a), y = p.X * Math.Sin(a) + p.Y * Math.Cos(a);
                return (x, y * Math.Cos(b) + p.Z * Math.Sin(b), -y * Math.Sin(b) + p.Z * Math.Cos(b));
            }
            var t = all.Select(turn).ToList();
            if (!t.Any()) t.Add((0, 0, 0));
            double minX = t.Min(p => p.X), maxX = t.Max(p => p.X), minY = t.Min(p => p.Y), maxY = t.Max(p => p.Y);
            var scale = Math.Min((Width - 20) / Math.Max(maxX - minX, 1e-9), (Height - 20) / Math.Max(maxY - minY, 1e-9));
            return p =>
            {
                var q = turn(p);
                return (new PointF((float)(Width / 2 + (q.X - (minX + maxX) / 2) * scale), (float)(Height / 2 - (q.Y - (minY + maxY) / 2) * scale)), q.D);
            };
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var g = e.Graphics;
            var hidden = Layers.Where(x => x.Color.A == 0).Select(x => x.Name).ToList();
            var meshes = Entities.OfType<Mesh>().Where(x => !hidden.Contains(x.LayerName)).ToList();
            var grids = Grids.Where(x => x.Visible).ToList();
            var project = Projection(meshes.SelectMany(x => x.Vertices).Concat(grids.SelectMany(GridCorners)));
            foreach (var grid in grids) DrawGrid(g, grid, project);
            var triangles = meshes.SelectMany(m => m.Triangles.Select(t => (Mesh: m, Points: t.Select(i => m.Vertices[i]).ToArray())))
                .Select(t => (t.Mesh, t.Points, Projected: t.Points.Select(project).ToArray()))
                .OrderBy(t => t.Projected.Average(p => p.Depth)).ToList();
            foreach (var (mesh, points, projected) in triangles)
            {
                var baseColor = mesh.Color ?? Color.SteelBlue;
                var light = 0.35 + 0.65 * Math.Abs(Normal(points).Z * 0.6 + Normal(points).X * 0.3 + Normal(points).Y * 0.1);
                using (var brush = new SolidBrush(Color.FromArgb((int)(baseColor.R * light), (int)(baseColor.G * light), (int)(baseColor.B * light))))
                    g.FillPolygon(brush, projected.Select(p => p.P).ToArray());
            }
            foreach (var label in Labels.Where(x => x != null))
                using (var brush = new SolidBrush(label.Color))
                    g.DrawString(label.Text, label.Font ?? Font, brush, project(label.Position).P);
        }

        static IEnumerable<Point3D> GridCorners(Grid grid) =>
            new[] { (grid.Min.X, grid.Min.Y), (grid.Max.X, grid.Max.Y) }.Select(c => OnPlane(grid.Plane, c.Item1, c.Item2));

        static Point3D OnPlane(Plane p, double u, double v) =>
            new Point3D(p.Origin.X + p.AxisX.X * u + p.AxisY.X * v, p.Origin.Y + p.AxisX.Y * u + p.AxisY.Y * v, p.Origin.Z + p.AxisX.Z * u + p.AxisY.Z * v);

        static void DrawGrid(System.Drawing.Graphics g, Grid grid, Func<Point3D, (PointF P, double Depth)> project)
        {
            var step = grid.Step > 0 ? grid.Step : 1;
            using (var pen = new Pen(grid.MajorLineColor))
            {
                for (var u = grid.Min.X; u <= grid.Max.X + 1e-9; u += step)
                    g.DrawLine(pen, project(OnPlane(grid.Plane, u, grid.Min.Y)).P, project(OnPlane(grid.Plane, u, grid.Max.Y)).P);
                for (var v = grid.Min.Y; v <= grid.Max.Y + 1e-9; v += step)
                    g.DrawLine(pen, project(OnPlane(grid.Plane, grid.Min.X, v)).P, project(OnPlane(grid.Plane, grid.Max.X, v)).P);
            }
        }

        static Point3D Normal(Point3D[] t)
        {
            double ux = t[1].X - t[0].X, uy = t[1].Y - t[0].Y, uz = t[1].Z - t[0].Z, vx = t[2].X - t[0].X, vy = t[2].Y - t[0].Y, vz = t[2].Z - t[0].Z;
            double nx = uy * vz - uz * vy, ny = uz * vx - ux * vz, nz = ux * vy - uy * vx, len = Math.Sqrt(nx * nx + ny * ny + nz * nz);
            return len > 0 ? new Point3D(nx / len, ny / len, nz / len) : new Point3D(0, 0, 1);
        }
    }
}
