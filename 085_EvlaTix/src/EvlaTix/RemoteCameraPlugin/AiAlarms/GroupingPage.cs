/*
 * A wizard page that lists every photo in the sequence's config as a GroupingItemView, so the user
 * can sort each one into OK, NG or excluded. RefreshAndDraw builds one view per id in
 * Config.PhotoIds. The editor's ConfigToCtl and CtlToConfig handlers then copy state between
 * Config.OkPhotoIds/NgPhotoIds and the views through a freshly built Flow. The AiAlarmEditSeq held
 * in Tag is shared state: it supplies Config, photos, thumbnails and full images, and it must be
 * set before the page loads. GoForward writes the views back into the config, checks the lists and
 * moves on to the page the sequence creates.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using GalleVio.AzureDb;
using System;
using System.Linq;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Drawing;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
    /// <summary>
    /// 画像を分類するページ。
    /// </summary>
    partial class GroupingPage : KmNavigationPage
    {
        /// <summary>
        /// コンストラクタ。
        /// </summary>
        public GroupingPage()
        {
            InitializeComponent();
            // In the designer only InitializeComponent runs, since Seq and Gui state are not
            // available there.
            if (Program.IsDesignMode) return;
            Gui.Init(this);

            this.lblDetail.Text = ResStr(3);

            this.Disposed += this.GroupingPage_Disposed;
        }

        /// <summary>
        /// GroupingPage_Disposed.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void GroupingPage_Disposed(object sender, EventArgs e)
        {
            this.Disposed -= this.GroupingPage_Disposed;
            // Unhooks and disposes every item view when the page itself is disposed.
            this.ClearItemViews();
        }

        /// <summary>
        /// タグで使用する型を取得する。
        /// </summary>
        AiAlarmEditSeq Seq => this.Tag as AiAlarmEditSeq;

        /// <summary>
        /// コンフィグを取得する。
        /// </summary>
        ImageAiAlarmConfig Config => this.Seq.Config;

        /// <summary>
        /// 前へボタンを使用可能にするかどうか。
        /// </summary>
        public override bool CanUsePrevButton => true;

        /// <summary>
        /// 次へボタンを使用可能にするかどうか。
        /// </summary>
        public override bool CanUseNextButton => true;

        /// <summary>
        /// P_Load。
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void TargetSelectPage_Load(object sender, EventArgs e)
        {
            // Seq and Config are read from Tag from here on, so Tag must hold an AiAlarmEditSeq by
            // this point.
            if (Program.IsDesignMode) return;

            this.editor.Update(false);
            this.RefreshAndDraw();
            this.flowLayoutPanel.BackColor = Gui.VeryDarkBackColor;
        }

        /// <summary>
        /// 次へボタンが押されたときの処理（＝「次へ」ボタンを表示するなら必要）。
        /// </summary>
        public override void GoForward()
        {
            // Update() runs first so the button choices in the views are copied into Config before
            // the lists are checked.
            this.editor.Update();
            this.Config.ValidateOkNgPhotoIds();
            this.Seq.ConfirmOkPhotoCountOver();
            this.NavigationFrame.Navigate(this.Seq.CreateNextPage(this));
        }

        /// <summary>
        /// Drawメソッド。
        /// Draw機能を使用するならオーバーライドする。
        /// </summary>
        protected override void DrawInner()
        {
        }

        /// <summary>
        /// Flowコンフィグ。
        /// </summary>
        protected EditorFlow<ConfigEditSeqBase> Flow
        {
            get
            {
                // A new flow is built on every read of this property, so each editor event works
                // with the current Config and the current set of views.
                var flow = new EditorFlow<ConfigEditSeqBase>(this.Seq);

                flow.AddConfigToCtl(() =>
                {
                    foreach (var ctrl in this.flowLayoutPanel.CreateControlList<GroupingItemView>(true))
                    {
                        bool? isOk = default;

                        // The NG check comes after the OK check, so an id found in both lists
                        // shows as NG. An id in neither list keeps the default null and shows as
                        // excluded.
                        if (this.Config.OkPhotoIds.Contains(ctrl.PhotoId)) isOk = true;
                        if (this.Config.NgPhotoIds.Contains(ctrl.PhotoId)) isOk = false;
                        ctrl.IsOk = isOk;
                    }
                });

                flow.AddCtlToConfig(() =>
                {
                    var okPhotoIds = new List<string>();
                    var ngPhotoIds = new List<string>();

                    foreach (var ctrl in this.flowLayoutPanel.CreateControlList<GroupingItemView>(true))
                    {
                        // Views with IsOk null go into neither list, and that is how an exclusion
                        // is stored.
                        if (ctrl.IsOk == true) okPhotoIds.Add(ctrl.PhotoId);
                        if (ctrl.IsOk == false) ngPhotoIds.Add(ctrl.PhotoId);
                    }

                    // Both lists are replaced outright rather than merged, so the order of ids
                    // follows the order of the views.
                    this.Config.OkPhotoIds = okPhotoIds;
                    this.Config.NgPhotoIds = ngPhotoIds;
                });

                // A side effect of reading Flow is that the count label is refreshed from the
                // current Config. For example, with 10 PhotoIds, 6 OK and 3 NG, the third value
                // shown is 10 - 6 - 3 = 1 excluded.
                this.lblCount.Text = ResStr(1).FormatStr
                (
                    this.Config.OkPhotoIds.Count,
                    this.Config.NgPhotoIds.Count,
                    this.Config.PhotoIds.Count - this.Config.OkPhotoIds.Count - this.Config.NgPhotoIds.Count
                );

                return flow;
            }
        }

        /// <summary>
        /// ctrl_Changed.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void ctrl_Changed(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) return;
            this.editor.Update();
        }

        /// <summary>
        /// editor_ConfigToCtl.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            this.Flow.ConfigToCtl();
        }

        /// <summary>
        /// editor_CtlToConfig.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.Flow.CtlToConfig();
        }

        /// <summary>
        /// editor_Validate。
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void editor_Validate(object sender, EventArgs e)
        {
            // The ?. stops the validation call only when Config itself is null.
            this.Config?.Validate();
        }

        /// <summary>
        /// editor_AfterUpdate.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            this.Draw();
        }

        /// <summary>
        /// RefreshAndDraw.
        /// </summary>
        private void RefreshAndDraw()
        {
            // The whole rebuild runs inside Skin.Progress, labelled with resource string 2.
            Skin.Progress(ResStr(2), () =>
            {
                // When no photo has been classified yet, every photo starts as OK. Any later mix
                // of OK, NG and excluded is kept on reload.
                if (this.Config.OkPhotoIds.IsNullOrEmpty() && this.Config.NgPhotoIds.IsNullOrEmpty())
                {
                    this.Config.OkPhotoIds = this.Config.PhotoIds.ToList();
                }

                this.Seq.RefreshSmallImages();
                // The panel is hidden while the old views are cleared and the new ones are added,
                // then shown again after the editor has pushed the config into them.
                this.flowLayoutPanel.Visible = false;
                this.ClearItemViews();
                foreach (var id in this.Config.PhotoIds)
                {
                    // If a photo id has no Photo record, a default Photo is used, so the view
                    // still appears with that object's default date.
                    var photo = this.Seq.Photos
                        .FirstOrDefault(p => p.Id == id) ?? new Photo();

                    var view = new GroupingItemView()
                    {
                        PhotoId = id,
                        Date = photo.Date,
                        Image = this.Seq.SmallImages.ValueOrDefault(id),
                    };
                    view.OkChanged += this.ctrl_Changed;
                    view.ImageDoubleClick += this.View_ImageDoubleClick;
                    this.flowLayoutPanel.Controls.Add(view);
                }
                // This runs after all views exist so ConfigToCtl can set IsOk on each one from the
                // config lists.
                this.editor.Update(false);
                this.flowLayoutPanel.Visible = true;
            });
        }

        /// <summary>
        /// View_ImageDoubleClick.
        /// </summary>
        /// <param name="sender">.</param>
        /// <param name="e">.</param>
        private void View_ImageDoubleClick(object sender, EventArgs e)
        {
            // The id is null if the sender is not a GroupingItemView, and that null is passed to
            // Seq.GetImage.
            var id = (sender as GroupingItemView)?.PhotoId;
            var image = this.Seq.GetImage(id);

            var form = new ImageForm
            {
                Image = image
            };
            // The config's area rectangle is drawn as a fixed orange frame over the full image so
            // the user can judge the photo against it.
            var frame = form.MovableFrames.Add(this.Config.AreaRect);
            frame.CanMove = false;
            frame.Color = Color.Orange;

            // ShowDialog blocks until the viewer closes. After that, the form and the full-size
            // image are both disposed here, while the thumbnails are left alone.
            form.ShowDialog();
            form.Dispose();
            image?.Dispose();
        }

        /// <summary>
        /// ClearItemViews.
        /// </summary>
        private void ClearItemViews()
        {
            foreach (var view in this.flowLayoutPanel.CreateControlList<GroupingItemView>(true))
            {
                // Handlers are removed before Dispose so the page holds no subscriptions to
                // disposed views. This path is used both on rebuild and when the page is disposed.
                view.OkChanged -= this.ctrl_Changed;
                view.ImageDoubleClick -= this.View_ImageDoubleClick;
                view.Dispose();
            }
            this.flowLayoutPanel.Controls.Clear();
        }

        /// <summary>
        /// リソース文字列。
        /// </summary>
        /// <param name="no">.</param>
        /// <returns>.</returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(GroupingPage), no);
    }
}
