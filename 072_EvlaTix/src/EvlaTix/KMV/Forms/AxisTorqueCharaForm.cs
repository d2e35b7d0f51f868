using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.UI;
using EvlaTix.KMLib;

namespace EvlaTix.KMV.Forms
{
    /// <summary>
    /// The spindle torque curves of a machine: one tab per axis with its points (spindle rev, torque) in a grid,
    /// rows added, changed and deleted in edit mode; OK takes the grid's points back into the curves, sorted by rev.
    /// «Save image» (when enabled) saves the screen as a PNG.
    /// </summary>
    public class AxisTorqueCharaForm : Form
    {
        readonly List<AxisTorqueChara> axisCharas;
        readonly List<DataGridView> grids = new List<DataGridView>();
        readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill, Name = "tabs" };
        readonly FlowLayoutPanel pnlButtons = new FlowLayoutPanel { Dock = DockStyle.Bottom, Height = 36, FlowDirection = FlowDirection.RightToLeft };
        readonly Button btnCancel = new Button { Name = "btnCancel", DialogResult = DialogResult.Cancel };
        readonly Button btnOk = new Button { Name = "btnOk" };
        readonly Button btnSaveImage = new Button { Name = "btnSaveImage", Width = 120 };

        public AxisTorqueCharaForm(List<AxisTorqueChara> axisCharas, bool isEditMode, bool saveImageFuncEnabled)
        {
            this.axisCharas = axisCharas;
            Text = ResStr(1);
            Size = new Size(420, 480);
            StartPosition = FormStartPosition.CenterParent;
            btnOk.Text = ResStr(4);
            btnCancel.Text = ResStr(5);
            btnSaveImage.Text = ResStr(6);
            btnSaveImage.Visible = saveImageFuncEnabled;
            CancelButton = btnCancel;
            foreach (var chara in axisCharas)
            {
                var grid = new DataGridView
                {
                    Dock = DockStyle.Fill, Name = "dgv", ReadOnly = !isEditMode, AllowUserToAddRows = isEditMode,
                    AllowUserToDeleteRows = isEditMode, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill,
                };
                grid.Columns.Add("colRev", ResStr(2));
                grid.Columns.Add("colTorque", ResStr(3));
                chara.Charas.ForEach(c => grid.Rows.Add(c.MainAxisRev.ToString(), c.Torque.ToString()));
                var tab = new TabPage(chara.TargetAxisName);
                tab.Controls.Add(grid);
                tabs.TabPages.Add(tab);
                grids.Add(grid);
            }
            pnlButtons.Controls.AddRange(new Control[] { btnCancel, btnOk, btnSaveImage });
            Controls.Add(tabs);
            Controls.Add(pnlButtons);
            btnOk.Click += (s, e) => Ok();
            btnSaveImage.Click += (s, e) => SaveImage();
        }

        /// <summary>The grids' points into the curves; a cell that is no number is refused with its message</summary>
        void Ok()
        {
            var read = new List<List<TorqueChara>>();
            foreach (var grid in grids)
            {
                var points = new List<TorqueChara>();
                foreach (var row in grid.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow))
                {
                    if (!int.TryParse(row.Cells[0].Value?.ToString(), out var rev) || !double.TryParse(row.Cells[1].Value?.ToString(), out var torque))
                    {
                        MsgBox.Show(ResStr(7), Text);
                        return;
                    }
                    points.Add(new TorqueChara { MainAxisRev = rev, Torque = torque });
                }
                read.Add(points);
            }
            for (var i = 0; i < axisCharas.Count; i++)
            {
                axisCharas[i].Charas = read[i];
                axisCharas[i].Validate();
            }
            DialogResult = DialogResult.OK;
        }

        void SaveImage()
        {
            using (var dialog = new SaveFileDialog { Filter = "PNG|*.png" })
            using (var bmp = new Bitmap(Width, Height))
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                DrawToBitmap(bmp, new Rectangle(Point.Empty, Size));
                bmp.Save(dialog.FileName, ImageFormat.Png);
            }
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(AxisTorqueCharaForm), no);
    }
}
