using System.Drawing;
using EvlaTix.RemoteCameraPlugin.Commons;
using GalleVio.SqlServerModel;

namespace EvlaTix.RemoteCameraPlugin.ChipDetections
{
    /// <summary>The chip detection's area, drawn on its base photo</summary>
    internal class AreaRectPage : AreaRectPageBase
    {
        private ChipDetectionEditSeq Seq => Tag as ChipDetectionEditSeq;
        private ChipDetectionConfig Config => Seq.Config;

        protected override Rectangle AreaRect
        {
            get => Config.AreaRect;
            set => Config.AreaRect = value;
        }

        public override Bitmap RefreshImage() => Seq.RefreshBaseImage();

        public override string Message => ViewerPlugin.ResStr.Get("ChipDetections/AreaRectPage", 1);
    }
}
