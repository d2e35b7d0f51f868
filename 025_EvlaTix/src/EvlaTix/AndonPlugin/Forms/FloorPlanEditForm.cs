using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AndonPlugin.Controls;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.AndonPlugin.Forms
{
    /// <summary>
    /// The floor plan editor: the plans of Seq (a card each: name and image, the selected one highlighted) beside the
    /// map that shows them, from beginPos and beginZoom; «Add» lays a new plan at the map's centre, «Delete» removes the
    /// selected one. OK hands the edited list back to Seq, which sends it.
    /// </summary>
    internal class FloorPlanEditForm : Form
    {
        public FloorPlanEditSeq Seq { get; set; }
        public LatLng beginPos { get; set; } = new LatLng();
        public double beginZoom { get; set; } = 10;

        private KmMapView map { get; } = new KmMapView { Dock = DockStyle.Fill };
        private Panel pnlCards { get; } = new Panel { Name = "pnlCards", Dock = DockStyle.Left, Width = 500, AutoScroll = true };
        private Button btnAdd { get; } = new Button { Name = "btnAdd", Dock = DockStyle.Left, Width = 100 };
        private Button btnRemove { get; } = new Button { Name = "btnRemove", Dock = DockStyle.Left, Width = 100 };
        private Button btnOk { get; } = new Button { Name = "btnOk", Dock = DockStyle.Right, Width = 100, DialogResult = DialogResult.OK };
        private Button btnCancel { get; } = new Button { Name = "btnCancel", Dock = DockStyle.Right, Width = 100, DialogResult = DialogResult.Cancel };

        public FloorPlanEditForm()
        {
            Text = ResStr(1);
            ClientSize = new Size(1100, 640);
            StartPosition = FormStartPosition.CenterParent;
            btnAdd.Text = ResStr(2);
            btnRemove.Text = ResStr(3);
            btnOk.Text = ResStr(4);
            btnCancel.Text = ViewerPlugin.ResStr.Get("", "Cancel");
            var bottom = new Panel { Dock = DockStyle.Bottom, Height = 36, Padding = new Padding(2) };
            bottom.Controls.AddRange(new Control[] { btnRemove, btnAdd, btnCancel, btnOk });
            Controls.Add(map);
            Controls.Add(pnlCards);
            Controls.Add(bottom);
            AcceptButton = btnOk;
            CancelButton = btnCancel;
            btnAdd.Click += (s, e) =>
            {
                Seq.Add(this, map.Initialized ? map.GetCenter() : beginPos);
                Draw();
            };
            btnRemove.Click += (s, e) =>
            {
                Seq.Remove();
                Draw();
            };
            Load += async (s, e) =>
            {
                Draw();
                await map.Init();
                map.Move(beginPos, beginZoom);
                DrawMap();
            };
        }

        /// <summary>The cards of the plans, in the list's order, and the map</summary>
        private void Draw()
        {
            pnlCards.SuspendLayout();
            pnlCards.Controls.Cast<Control>().ToList().ForEach(x => x.Dispose());
            foreach (var info in Seq.Infos.AsEnumerable().Reverse())
            {
                var view = new FloorPlanView { Info = info, IsSelected = info == Seq.SelectedInfo, Dock = DockStyle.Top };
                view.Click += (s, e) =>
                {
                    Seq.SelectedInfo = info;
                    Draw();
                };
                view.ImageChanged += (s, e) => DrawMap();
                pnlCards.Controls.Add(view);
                view.Draw();
            }
            pnlCards.ResumeLayout();
            DrawMap();
        }

        private void DrawMap()
        {
            if (map.Initialized.Not()) return;
            map.ClearImage();
            foreach (var info in Seq.Infos.Where(x => x.ImageData.Length > 0)) map.AddFloorPlan(info);
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(FloorPlanEditForm), no);
    }
}
