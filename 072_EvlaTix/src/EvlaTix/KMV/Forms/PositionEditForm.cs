using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The map position editor of one target (a machine's pin, an edge device, a sensor) that Seq drives: the target's
    /// title and name («Select» where Seq can choose another), its position (latitude, longitude) shown on the map
    /// (KMLib's KmMapView at Seq's zoom and tiles) as a marker; typed, or the marker dragged to the place wanted, «Register» stores
    /// the position, «Delete» removes it, «Reset» reads the stored one again.
    /// </summary>
    class PositionEditForm : Form
    {
        PositionEditSeqBase Seq { get; }

        private KmMapView map { get; } = new KmMapView { Name = "map", Dock = DockStyle.Fill };
        private Label lblTitle { get; } = new Label { Name = "lblTitle", Dock = DockStyle.Left, Width = 110, TextAlign = ContentAlignment.MiddleLeft };
        private TextBox txtName { get; } = new TextBox { Name = "txtName", Dock = DockStyle.Fill, ReadOnly = true };
        private Button btnSelect { get; } = new Button { Name = "btnSelect", Dock = DockStyle.Right, Width = 90 };
        private TextBox txtLat { get; } = new TextBox { Name = "txtLat", Dock = DockStyle.Left, Width = 120 };
        private TextBox txtLng { get; } = new TextBox { Name = "txtLng", Dock = DockStyle.Left, Width = 120 };
        private Button btnRegister { get; } = new Button { Name = "btnRegister", Dock = DockStyle.Left, Width = 100 };
        private Button btnDelete { get; } = new Button { Name = "btnDelete", Dock = DockStyle.Left, Width = 100 };
        private Button btnReset { get; } = new Button { Name = "btnReset", Dock = DockStyle.Left, Width = 100 };
        private Button btnClose { get; } = new Button { Name = "btnClose", Dock = DockStyle.Right, Width = 100, DialogResult = DialogResult.Cancel };
        private MapMarker marker;
        /// <summary>Where the marker was put (it is dragged from there to pick another position)</summary>
        private LatLng markerAt;

        public PositionEditForm(PositionEditSeqBase seq)
        {
            Seq = seq;
            Text = ResStr(1);
            ClientSize = new Size(800, 600);
            StartPosition = FormStartPosition.CenterParent;
            btnSelect.Text = ResStr(7);
            btnRegister.Text = ResStr(4);
            btnDelete.Text = ResStr(5);
            btnReset.Text = ResStr(6);
            btnClose.Text = ResStr(10);
            var target = new Panel { Dock = DockStyle.Top, Height = 28, Padding = new Padding(2) };
            target.Controls.AddRange(new Control[] { txtName, btnSelect, lblTitle });
            var position = new Panel { Dock = DockStyle.Top, Height = 28, Padding = new Padding(2) };
            position.Controls.AddRange(new Control[] { txtLng, new Label { Text = ResStr(3), Dock = DockStyle.Left, Width = 70, TextAlign = ContentAlignment.MiddleRight },
                txtLat, new Label { Text = ResStr(2), Dock = DockStyle.Left, Width = 70, TextAlign = ContentAlignment.MiddleLeft } });
            var bottom = new Panel { Dock = DockStyle.Bottom, Height = 36, Padding = new Padding(2) };
            bottom.Controls.AddRange(new Control[] { btnReset, btnDelete, btnRegister, btnClose });
            Controls.Add(map);
            Controls.Add(position);
            Controls.Add(target);
            Controls.Add(bottom);
            CancelButton = btnClose;
            btnSelect.Click += (s, e) => Run(() => { Seq.Select(); ResetPosition(); });
            btnReset.Click += (s, e) => Run(ResetPosition);
            btnRegister.Click += (s, e) => Run(() =>
            {
                CheckTarget();
                if (marker != null && marker.LatLng.NearlyEquals(markerAt).Not())
                {
                    txtLat.Text = marker.Latitude.ToString(CultureInfo.InvariantCulture);
                    txtLng.Text = marker.Longitude.ToString(CultureInfo.InvariantCulture);
                }
                if (!double.TryParse(txtLat.Text, NumberStyles.Float, CultureInfo.InvariantCulture, out var lat)
                    || !double.TryParse(txtLng.Text, NumberStyles.Float, CultureInfo.InvariantCulture, out var lng))
                {
                    MsgBox.Show(ResStr(9), Text);
                    return;
                }
                Seq.Register(new LatLng(lat, lng));
                ShowPosition();
            });
            btnDelete.Click += (s, e) => Run(() =>
            {
                CheckTarget();
                Seq.Delete();
                ResetPosition();
            });
            Load += async (s, e) =>
            {
                Run(ResetPosition);
                await map.Init();
                map.MapType = Seq.DefaultMapType;
                map.SetZoom(Seq.DefaultZoom);
                ShowPosition();
            };
        }

        /// <summary>Without a target there is nothing to store: says so and goes no further</summary>
        private void CheckTarget()
        {
            if (Seq.HasTarget) return;
            MsgBox.Show(ResStr(8), Text);
            Program.ThrowCancel();
        }

        /// <summary>The target and its stored position (none without a target)</summary>
        private void ResetPosition()
        {
            lblTitle.Text = Seq.TargetTitle;
            txtName.Text = Seq.TargetName;
            btnSelect.Visible = Seq.CanSelect;
            if (Seq.HasTarget) Seq.Reset();
            ShowPosition();
        }

        /// <summary>Seq's position in the boxes and, once the map is loaded, as the marker that is dragged to pick another</summary>
        private void ShowPosition()
        {
            txtLat.Text = Seq.LatLng.IsValid ? Seq.LatLng.Lat.ToString(CultureInfo.InvariantCulture) : "";
            txtLng.Text = Seq.LatLng.IsValid ? Seq.LatLng.Lng.ToString(CultureInfo.InvariantCulture) : "";
            if (map.Initialized.Not()) return;
            if (Seq.LatLng.IsValid) map.Move(Seq.LatLng);
            markerAt = Seq.LatLng.IsValid ? Seq.LatLng : map.GetCenter();
            if (marker == null)
            {
                marker = map.AddMarker(markerAt.Lat, markerAt.Lng);
                marker.SetDraggable(true);
            }
            else marker.Move(markerAt.Lat, markerAt.Lng);
        }

        /// <summary>Runs a button's work; a cancel ends it quietly, a failure is shown</summary>
        private void Run(System.Action act)
        {
            try { act(); }
            catch (OperationCanceledException) { }
            catch (Exception ex) { Ralvero.Common.Data.Err.Common.ShowErrMsgBox(ex); }
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(PositionEditForm), no);
    }
}
