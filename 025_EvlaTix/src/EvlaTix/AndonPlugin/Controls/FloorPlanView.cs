/*
 * Shows one floor plan as a rounded card with an editable name and a zoomed image, and makes the
 * whole card act as one clickable item. Clicks on any child control except text boxes are raised
 * as the card's own Click. Double-clicking the image lets the user pick a new image file into
 * Info, repaints the card and raises ImageChanged. The name box is bound to Info.Name through a
 * flow that the editor's events rebuild each time.
 */
using System;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;

namespace EvlaTix.AndonPlugin.Controls
{
    public partial class FloorPlanView : System.Windows.Forms.UserControl
    {
        public bool IsSelected { get; set; } = false;
        public FloorPlanInfo Info { get; set; } = new FloorPlanInfo();

        public event EventHandler ImageChanged = delegate { };

        public FloorPlanView()
        {
            InitializeComponent();

            label1.Text = ResStr(1);

            foreach (var ctrl in this.CreateControlList<Control>(true))
            {
                // Text boxes keep their own click handling, so clicking into the name field does
                // not raise a card click.
                if (ctrl is TextBox) continue;

                ctrl.Click += (_, __) => pnlCard_Click(this, EventArgs.Empty);
            }
        }

        /// <summary>
        /// The flow is built on each call, so it always binds to whatever Info currently holds,
        /// even after Info has been replaced.
        /// </summary>
        private EditorFlow<FloorPlanInfo> CreateFlow()
        {
            var flow = new EditorFlow<FloorPlanInfo>(Info);

            flow.Add(txtName, x => x.Name);

            return flow;
        }

        public void Draw()
        {
            // Both fill colors get the same value, so the diagonal gradient renders as one flat
            // color.
            pnlCard.FillColor2 = pnlCard.FillColor = IsSelected ? System.Drawing.Color.RoyalBlue : System.Drawing.Color.FromArgb(70, 77, 87);
            picImage.BackColor = pnlCard.FillColor.Blend(System.Drawing.Color.White, 0.1);

            picImage.Image = Info.Image;

            editor.Update(false);
        }

        private void pnlCard_Click(object sender, EventArgs e)
        {
            OnClick(e);
        }

        private void picImage_DoubleClick(object sender, EventArgs e)
        {
            Info.SelectImageFile(Program.Viewer.MainForm);
            // The card is redrawn before ImageChanged is raised, and the event is raised after
            // each double-click.
            Draw();

            ImageChanged(this, EventArgs.Empty);
        }

        #region Editor

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            CreateFlow().ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            CreateFlow().CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Info.Validate();
        }

        #endregion

        /// <summary>
        /// Wired to the name box's Validated event, so edits are pushed through the editor only
        /// when focus leaves the box.
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        public void RefreshInfo()
        {
            editor.Update();
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(FloorPlanView), no);
    }
}
