/*
 * Shows the sequence's photo and lets the user mark an area on it as a polygon, then saves the
 * polygon's points into the configuration. The sequence arrives through Tag, and the configuration
 * is read from it. On load, the editor copies configuration values into the controls, then the
 * image is refreshed and an orange movable polygon is built from the saved points. GoForward
 * writes the control values back, copies the polygon's points, reports an error for fewer than
 * three, and navigates to the page the sequence creates next.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using GalleVio.SqlServerModel;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.RemoteCameraPlugin
{
    partial class AreaPtsPage : KmNavigationPage
    {
        ToolWearEditSeq Seq => Tag as ToolWearEditSeq;
        ToolWearConfig Config => Seq.Config;

        public AreaPtsPage()
        {
            InitializeComponent();

            // In design mode the constructor stops here, so Gui.Init and the resource texts are
            // not applied.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);

            lblDetail.Text = ResStr(2);
            btnClear.Text = ResStr(3);
        }

        public override bool CanUsePrevButton => true;

        public override bool CanUseNextButton => true;

        private void TargetSelectPage_Load(object sender, EventArgs e)
        {
            editor.Update(false);
            InitImage();
        }

        #region Request

        MovablePolygon Polygon { get; set; }

        public override void GoForward()
        {
            editor.Update();

            // ToList gives the configuration its own list, separate from the polygon's collection.
            Config.AreaPts = Polygon.Pts.ToList();

            // The check runs after the assignment, so with two points the configuration already
            // holds both points when ResStr(1) is passed to Program.ThrowException.
            if (Config.AreaPts.Count < 3)
            {
                Program.ThrowException(ResStr(1));
            }

            NavigationFrame.Navigate(Seq.CreateNextPage(this));
        }

        #endregion

        #region Response

        protected override void DrawInner()
        {
        }

        #endregion

        private void InitImage()
        {
            Seq.RefreshImage();

            imageView.Image = Seq.PhotoImage;

            // The call is queued rather than run at once, so AdjustZoom runs after Load returns.
            this.BeginInvoke(imageView.AdjustZoom);

            Polygon = imageView.MovableFrames.Add(Config.AreaPts.ToList());
            Polygon.CanMove = true;
            // With three or more saved points the polygon can be moved but not extended; with zero
            // to two points, more can be added.
            Polygon.CanAddPt = Config.AreaPts.Count < 3;

            Polygon.Width = 3;
            Polygon.Color = Color.Orange;
            Polygon.LineAlpha = 255;
            Polygon.FillColor = Color.Orange;
            Polygon.FillAlpha = 64;
        }

        #region Editor

        /// <summary>
        /// Each access builds a new EditorFlow around the current sequence.
        /// </summary>
        protected EditorFlow<ToolWearEditSeq> Flow => new EditorFlow<ToolWearEditSeq>(Seq);

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Config?.Validate();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            Draw();
        }

        #endregion

        private void btnClear_Click(object sender, EventArgs e)
        {
            Polygon.Pts.Clear();

            // Adding points is re-enabled so a new area can be drawn from scratch.
            Polygon.CanAddPt = true;

            imageView.Refresh();
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(AreaPtsPage), no);
        }
    }
}
