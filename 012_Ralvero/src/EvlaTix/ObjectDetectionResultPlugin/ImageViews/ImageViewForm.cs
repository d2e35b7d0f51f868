/*
 * Shows one image from an ImageViewSeq together with its date and per-area object-detection
 * counts, and lets the user switch between the raw and result image and save it. The constructor
 * fills in the localized texts, and Load runs the editor and then Draw. The editor's ConfigToCtl
 * and CtlToConfig events use Flow to copy Seq.ImageType to and from the two radio buttons. A radio
 * change updates the editor and redraws. Closing the form disposes Seq.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ObjectDetections;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;

namespace EvlaTix.ObjectDetectionResultPlugin.ImageViews
{
    internal partial class ImageViewForm : MdiChildFormBase
    {
        private ImageViewSeq Seq { get; }

        public ImageViewForm(ImageViewSeq seq)
        {
            InitializeComponent();

            // In the designer the constructor stops here, so Seq stays unset and no localized
            // texts are loaded.
            if (Program.IsDesignMode) return;

            KMLib.Controls.Gui.Init(this);

            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            mcSelectCtrl.Text = ResStr(3);
            checkablePanel1.Text = ResStr(4);
            kmImageFileWrite.Text = ResStr(5);
            checkablePanel2.Text = ResStr(6);
            checkablePanel3.Text = ResStr(7);
            Text = ResStr(8);

            // Seq must be set before Load, because Draw and Flow both read it.
            this.Seq = seq;
            rdoRawImage.Text = ImageType.Raw.Name();
            rdoResultImage.Text = ImageType.Result.Name();
        }

        public override string MenuId => ViewerPlugin.MenuId;

        private void ImageViewForm_Load(object sender, EventArgs e)
        {
            editor.Update(false);
            Draw();
        }

        public void Draw()
        {
            this.InvokeIfRequired(() =>
            {
                mcSelectCtrl.McInfo = Seq.Mc;
                lblDate.Text = Seq.ObjectStatus.BeginDate.ToYYYYMMDD_HHMMSS(false);
                lblInfo.Text = GetInfoString();

                var image = Seq.Images[Seq.ImageType].CloneAndCast<Bitmap>();

                // The zoom is fitted only on the first draw, when the view is still empty. It is
                // posted with BeginInvoke so that it runs after the new image below has been
                // assigned.
                if (imageView.Image == null) this.BeginInvoke(new System.Action(() => imageView.AdjustZoom()));

                // The current image is passed to DisposeAfter along with the action that assigns
                // the new one.
                imageView.Image.DisposeAfter(() => imageView.Image = image);

            });
        }

        /// <summary>
        /// Builds one block for each area × object pair: area name, object name, then count and
        /// time lines only when a status entry exists, then a blank line. For example, 2 areas and
        /// 3 objects give 6 blocks.
        /// </summary>
        private string GetInfoString()
        {
            var list = new List<string>();

            foreach (var (areaNo, areaName) in Seq.ObjectConfig.GetAreaNames(showCountOf0: false))
            {
                foreach (var (objNo, objName) in Seq.ObjectConfig.Detection.GetObjectNames(showUndetected: false, showCountOf0: false))
                {
                    list.Add(areaName);
                    list.Add(objName);
                    var item = Seq.ObjectStatus[areaNo, objNo];
                    if (item != null)
                    {
                        list.Add(ResStr(1).FormatStr(item.Count));
                        list.Add(ResStr(2).FormatStr(item.Date.ToHHMMSS()));
                    }
                    list.Add("");
                }
            }
            return list.JoinCRLF();
        }

        /// <summary>
        /// A new flow is built on every access, binding each radio button to Seq.ImageType with the
        /// image type it stands for.
        /// </summary>
        private EditorFlow<ImageViewSeq> Flow
        {
            get
            {
                var f = new EditorFlow<ImageViewSeq>(Seq);
                f.Add(rdoRawImage, x => x.ImageType, ImageType.Raw);
                f.Add(rdoResultImage, x => x.ImageType, ImageType.Result);
                return f;
            }
        }

        private void editor_ConfigToCtl(object sender, EventArgs e) => Flow.ConfigToCtl();

        private void editor_CtlToConfig(object sender, EventArgs e) => Flow.CtlToConfig();

        /// <summary>
        /// Switching radio buttons raises CheckedChanged on both, so this handler runs twice per
        /// switch.
        /// </summary>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            editor.Update();
            Draw();
        }

        private void kmImageFileWrite_Click(object sender, EventArgs e)
        {
            Seq.WriteFile();
        }

        private void ImageViewForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            // The form owns Seq and releases it here, so Seq must not be used after the form
            // closes.
            Seq.Dispose();
        }

        /// <summary>
        /// Looks up a localized string keyed by this form's name and a number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(ImageViewForm), no);
        }
    }
}
