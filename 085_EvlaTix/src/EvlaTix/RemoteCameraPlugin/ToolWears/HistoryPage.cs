/*
 * Gives HistoryPageBase the tool-wear edit state. The page reads its ToolWearEditSeq from Tag,
 * hands photo listing and image loading to that sequence, and writes the chosen photo into the
 * sequence's ToolWearConfig.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using OpenCvSharp.Extensions;
using EvlaTix.KMLL.Configs;

namespace EvlaTix.RemoteCameraPlugin.ToolWears
{
    partial class HistoryPage : HistoryPageBase
    {
        public HistoryPage()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Tag must hold a ToolWearEditSeq before any member below is used, since each one
        /// dereferences Seq with the null-forgiving operator.
        /// </summary>
        private ToolWearEditSeq? Seq => Tag as ToolWearEditSeq;
        private ToolWearConfig Config => Seq!.Config;


        /// <summary>
        /// Final validation checks only the photo id stored on the config.
        /// </summary>
        protected override void ValidateFinal()
        {
            Config.ValidatePhotoId();
        }

        protected override List<Photo> Photos => Seq!.Photos;
        protected override string? PhotoId => Config.PhotoId;
        protected override void SetPhoto(Photo? photo)
        {
            // Clearing the selection (null photo) sets both PhotoId and RemoteMcId to empty
            // strings, not null.
            Config.PhotoId = photo?.Id ?? "";
            Config.RemoteMcId = photo?.RemoteMcId ?? "";
        }

        public override void RefreshPhotos(bool force)
        {
            Seq!.RefreshPhotos(force);
        }
        public override System.Drawing.Bitmap? RefreshImage()
        {
            return Seq!.RefreshImage();
        }

        public override string Message => ResStr(1);

        #region Resources

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ToolWears/" + nameof(HistoryPage), no);
        }
        #endregion Resources
    }
}
