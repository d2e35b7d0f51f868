using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using devDept.Eyeshot;
using devDept.Eyeshot.Labels;
using devDept.Geometry;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults.CutPaths;
using EvlaTix.KMLib.Km3D;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.AlarmHistory3Ds
{
    /// <summary>
    /// The 3D alarm history's 3D page: the alarms of the chosen machine and process (Alarm3dSeq.AlarmsFor3D) as marks at
    /// their positions in the chosen coordinates, narrowed to one angle of the rotary axes or all, the legend (alarm number
    /// and text, the most frequent first, one colour each) and the part's model where the parts 3D database holds one.
    /// </summary>
    public class Alarm3DView : KmNavigationPage
    {
        static readonly Color[] Colors = { Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.Brown, Color.Magenta, Color.Teal };

        internal readonly ComboBox cmbCoordinate = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 240 };
        internal readonly ComboBox cmbAngle = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 160 };
        internal readonly CheckBox chkModel = new CheckBox { AutoSize = true, Checked = true };
        internal readonly ListBox lstLegends = new ListBox { Dock = DockStyle.Fill, DrawMode = DrawMode.OwnerDrawFixed, ItemHeight = 20 };
        internal readonly Km3DViewpointLayout view = new Km3DViewpointLayout { Dock = DockStyle.Fill };
        readonly Button btnBack = new Button { Text = "<<", Width = 50 };

        public Alarm3dSeq Seq { get; set; }

        public Alarm3DViewConfig Config { get; } = new Alarm3DViewConfig();

        /// <summary>The part's model (null when the part has none)</summary>
        public Parts3DEntitySource Model { get; private set; }

        public Alarm3DPageType PageType => Alarm3DPageType.View3D;

        public Alarm3DView()
        {
            var top = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 34 };
            top.Controls.AddRange(new Control[] { btnBack, new Label { Text = ResStr(10), AutoSize = true, Padding = new Padding(0, 6, 0, 0) }, cmbCoordinate, cmbAngle, chkModel });
            var legend = new Panel { Dock = DockStyle.Right, Width = 260 };
            legend.Controls.Add(lstLegends);
            legend.Controls.Add(new Label { Text = ResStr(7), Dock = DockStyle.Top });
            pnlMain.Controls.Add(view);
            pnlMain.Controls.Add(legend);
            pnlMain.Controls.Add(top);
            chkModel.Text = ResStr(11);
            cmbCoordinate.Items.AddRange(Enum.GetValues(typeof(McAxisCoordinate)).Cast<object>().ToArray());
            cmbCoordinate.SelectedIndexChanged += (s, e) =>
            {
                Config.TargetCoordinate = (McAxisCoordinate)cmbCoordinate.SelectedItem;
                Config.AngleAxisValue = AngleAxisValue.AllViewValue;
                cmbAngle.Items.Clear();
                cmbAngle.Items.AddRange(Seq.CreateAngleAxisValues(Config.TargetCoordinate).Cast<object>().ToArray());
                cmbAngle.SelectedItem = Config.AngleAxisValue;
            };
            cmbAngle.SelectedIndexChanged += (s, e) =>
            {
                Config.AngleAxisValue = (AngleAxisValue)cmbAngle.SelectedItem;
                Draw();
            };
            chkModel.CheckedChanged += (s, e) => Draw();
            btnBack.Click += (s, e) => GoBack();
            lstLegends.DrawItem += (s, e) =>
            {
                if (e.Index < 0) return;
                e.DrawBackground();
                using (var brush = new SolidBrush(Colors[e.Index % Colors.Length]))
                    e.Graphics.DrawString("● " + lstLegends.Items[e.Index], e.Font, brush, e.Bounds);
            };
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            Model = Seq.GetParts3D();
            cmbCoordinate.SelectedItem = Config.TargetCoordinate;
        }

        /// <summary>The legend, the alarms' marks in their legend's colour, a grid around them, and the part's model</summary>
        protected override void DrawInner()
        {
            if (Seq == null) return;
            var legends = Seq.CreateLegends(Config);
            lstLegends.Items.Clear();
            lstLegends.Items.AddRange(legends.Cast<object>().ToArray());
            var points = Seq.CreateViewPt3d(Config);
            var (x, y, z) = Seq.CalcCenter(points);
            var half = Seq.WidthMost(points) / 2;
            var step = Math.Max(half / 5, 1);
            view.Grids = new[]
            {
                new Grid(new Point2D(x - half, y - half), new Point2D(x + half, y + half), step, new Plane(new Point3D(0, 0, z - half), new Vector3D(1, 0, 0), new Vector3D(0, 1, 0))),
                new Grid(new Point2D(z - half, x - half), new Point2D(z + half, x + half), step, new Plane(new Point3D(0, y + half, 0), new Vector3D(0, 0, 1), new Vector3D(1, 0, 0))),
            };
            view.Labels.Clear();
            foreach (var pt in points)
                view.Labels.Add(new LeaderAndText(pt.Value.X, pt.Value.Y, pt.Value.Z, "●", Font, Colors[Math.Max(0, legends.IndexOf(pt.Key)) % Colors.Length], new Vector2D(0, 0)));
            view.ClearDrawData();
            if (Model != null && chkModel.Checked)
                view.Draw3DFile(Model.ObjStream, Model.FileType);
            view.Invalidate();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Model?.Dispose();
            base.Dispose(disposing);
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(Alarm3DView), no);
    }
}
