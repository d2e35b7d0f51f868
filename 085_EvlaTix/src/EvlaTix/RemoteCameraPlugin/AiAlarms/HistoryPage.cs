/*
 * Shows a page where the user picks photos for the AI alarm sequence stored in the page's Tag.
 * Flow binds the two date pickers to the config's search dates. It fills one grid row per photo,
 * checked when the photo's id is in PhotoIds, and writes the checked rows back through SetPhotos.
 * Loading or pressing update re-fetches the photos and selects all of them when nothing is
 * selected yet. GoForward commits the controls, validates, and resets size attenuation only if the
 * page opened with no selection.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using GalleVio;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib.Controls;
using EvlaTix.KMV;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    #region HistoryPage

    partial class HistoryPage: KmNavigationPage
    {
        #region Properties

        /// <summary>
        /// Seq, Config, Photos and PhotoIds are read through Tag on every access, so the page keeps
        /// no copy of the sequence state.
        /// </summary>
        AiAlarmEditSeq Seq { get { return Tag as AiAlarmEditSeq; } }

        ImageAiAlarmConfig Config
        {
            get { return Seq.Config; }
        }

        public override bool CanUsePrevButton { get { return true; } }

        public override bool CanUseNextButton { get { return true; } }

        /// <summary>
        /// True only when PhotoIds was empty at load; GoForward uses it once and then clears it.
        /// </summary>
        bool CanResetSizeAttenuation { get; set; }
        #endregion

        #region HistoryPage

        public HistoryPage()
        {
            InitializeComponent();

            // In design mode the designer's placeholder texts stay, because localization and Gui
            // setup are skipped.
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            KMLib.Controls.Gui.Init(this);

            // Resource numbers 3 to 18 label the controls; 1 is the progress message and 2 the
            // detail text.
            btnAllOn.Text = ResStr(3);
            btnAllOff.Text = ResStr(4);
            btnUpdate.Text = ResStr(5);
            label1.Text = ResStr(6);
            clmUse.HeaderText = ResStr(7);
            clmDate.HeaderText = ResStr(8);
            clmGain.HeaderText = ResStr(9);
            clmExposure.HeaderText = ResStr(10);
            clmResolution.HeaderText = ResStr(11);
            clmToolName.HeaderText = ResStr(12);
            clmToolNo.HeaderText = ResStr(13);
            clmWorkPartsName.HeaderText = ResStr(14);
            clmWorkPartsNo.HeaderText = ResStr(15);
            clmWorkId.HeaderText = ResStr(16);
            clmProcessName.HeaderText = ResStr(17);
            clmMainPrgNo.HeaderText = ResStr(18);
        }

        #endregion

        #region Event

        #region Navigation

        private void TargetSelectPage_Load(object sender, EventArgs e)
        {
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            lblDetail.Text = Message;

            // Captured before RefreshAndDraw, which may fill PhotoIds with every photo, so the
            // flag reflects the selection on entry.
            CanResetSizeAttenuation = PhotoIds.IsNullOrEmpty();

            editor.Update(false);
            RefreshAndDraw(false);
        }

        public override void GoForward()
        {
            // Checkbox and date edits are written into Config before ValidatePhotoIds checks them.
            editor.Update();
            ValidateFinal();

            // Clearing the flag keeps a second GoForward on the same page instance from resetting
            // again.
            if (CanResetSizeAttenuation)
            {
                Seq.ResetSizeAttenuation();
                CanResetSizeAttenuation = false;
            }

            NavigationFrame.Navigate(Seq.CreateNextPage(this));
        }

        #endregion

        protected override void DrawInner()
        {
        }

        #endregion

        #region update

        void ctrl_Changed(object sender, EventArgs e)
        {
            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            editor.Update();
        }

        #region Flow

        /// <summary>
        /// A new flow is built on each access; its ConfigToCtl steps run in the order added: date
        /// pickers, grid fill, then Draw.
        /// </summary>
        protected EditorFlow<ConfigEditSeqBase> Flow
        {
            get
            {
                var flow = new EditorFlow<ConfigEditSeqBase>(Seq);

                flow.Add(dtSearchBeginDate, x => x.Config.SearchBeginDate);
                flow.Add(dtSearchEndDate, x => x.Config.SearchEndDate);

                flow.AddConfigToCtl(() =>
                {
                    grid.RefreshRows(Photos, (row, photo) =>
                    {
                        row.Cell(clmUse).Value = PhotoIds.Contains(photo.Id);
                        row.Cell(clmUse).AsCheckEx().AllSelectMenuUse = true;

                        row.Cell(clmDate).Value = photo.Date.ToYYMMDD_HHMMSS();

                        row.Cell(clmGain).Value = photo.Gain;
                        row.Cell(clmExposure).Value = photo.Exposure;
                        row.Cell(clmResolution).Value = photo.Resolution;

                        row.Cell(clmToolName).Value = photo.ToolName;
                        // The invalid tool number shows as an empty cell instead of the number.
                        row.Cell(clmToolNo).Value = photo.ToolNo == ToolHelper.InvalidNo ? "" : photo.ToolNo;
                        row.Cell(clmWorkPartsName).Value = photo.WorkPartsName;
                        row.Cell(clmWorkPartsNo).Value = photo.WorkPartsNo;
                        row.Cell(clmWorkId).Value = photo.WorkId;
                        row.Cell(clmProcessName).Value = photo.ProcessName;
                        row.Cell(clmMainPrgNo).Value = photo.MainPrgNo;
                    });

                    grid.AutoResizeColumns();
                });

                flow.AddCtlToConfig(() =>
                {
                    // Only rows whose use cell is true contribute their Photo tag, and the result
                    // replaces the whole selection.
                    SetPhotos(
                        grid.Rows.ToList().Where(x => x.Cell(clmUse).GetValue<bool>()).ToList(x => x.TagOrDefault<Photo>())
                    );
                });

                flow.AddConfigToCtl(() =>
                {
                    Draw();
                });

                return flow;
            }
        }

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
            //ここでのコントロールからConfigへの値の受け渡しは原則として Page側 で行う
            Config?.Validate();
        }

        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            Draw();
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            RefreshAndDraw(true);
        }

        private void RefreshAndDraw(bool force)
        {
            // With empty PhotoIds and 5 fetched photos, SetPhotos selects all 5 before the grid is
            // redrawn, so all 5 rows appear checked. The update button passes force as true, the
            // load passes false.
            Skin.Progress(ResStr(1), () =>
            {
                RefreshPhotos(force);

                if (PhotoIds.IsNullOrEmpty())
                    SetPhotos(Photos);

                editor.Update(false);
            });
        }
        #endregion

        #region grid

        private void grid_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Double-clicks on headers give a negative index and are ignored.
            if (e.RowIndex < 0 || e.ColumnIndex < 0)
                return;

            // Commits a pending checkbox edit before the modal dialog takes focus.
            editor.Update();

            var photo = grid.Rows[e.RowIndex].TagOrDefault<Photo>().IfNullThenCancel();

            // The bitmap and the form are both disposed once the dialog closes.
            using (var image = RefreshImage(photo.Id))
            using (var form = new ImageForm { Image = image })
                form.ShowDialog();
        }
        #endregion

        #endregion

        #region Utility

        protected void ValidateFinal()
        {
            Config.ValidatePhotoIds();
        }

        #region Properties

        protected List<Photo> Photos { get { return Seq.Photos; } }

        protected List<string> PhotoIds { get { return Config.PhotoIds; } }
        #endregion

        #region Set

        void SetPhotos(List<Photo> photos)
        {
            // A null photo becomes an empty id. The machine id comes from the first photo only, so
            // selecting A (on M1) then B gives RemoteMcId M1, and an empty list gives "".
            Config.PhotoIds = photos.ToList(x => x?.Id ?? "");

            Config.RemoteMcId = photos.FirstOrDefault()?.RemoteMcId ?? "";
        }
        #endregion

        #region request

        public void RefreshPhotos(bool force)
        {
            Seq.RefreshPhotos(force);
        }

        public Bitmap RefreshImage(string id)
        {
            return Seq.GetImage(id);
        }
        #endregion

        public string Message { get { return ResStr(2); } }

        #endregion

        private void btnAllOn_Click(object sender, EventArgs e)
        {
            SetPhotos(Photos);
            // 画像データが「無し」となるときにグリッドの表示やり直しのため
            editor.Update(false);
        }

        private void btnAllOff_Click(object sender, EventArgs e)
        {
            // Leaves PhotoIds empty, so the next RefreshAndDraw selects every photo again.
            SetPhotos(new List<Photo>());
            editor.Update(false);
        }

        /// <summary>
        /// Each validated cell, including checkbox toggles, is pushed into Config straight away.
        /// </summary>
        private void grid_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            editor.Update();
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("AiAlarms/HistoryPage", no);
        }
    }

    #endregion
}
