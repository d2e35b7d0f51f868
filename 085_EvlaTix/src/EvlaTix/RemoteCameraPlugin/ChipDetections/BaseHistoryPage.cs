/*
 * Lets the user pick the base photo of a chip detection config from the ChipDetectionEditSeq held
 * in Tag. Picking a photo writes its id and remote machine id into the config, and final
 * validation is left to the config's own base photo check. The photo list and the preview image
 * come from the seq, and RefreshPhotos passes its force flag straight through.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.RemoteCameraPlugin.ChipDetections;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.RemoteCameraPlugin.ChipDetections
{
	internal class BaseHistoryPage:HistoryPageBase
	{
		public BaseHistoryPage()
		{
			InitializeComponent();
		}
		private ChipDetectionEditSeq Seq=> Tag as ChipDetectionEditSeq;
		private ChipDetectionConfig Config=> Seq.Config;
		protected override void ValidateFinal()
		{
			// Runs when the page is finally validated and defers to the config's rule for the base
			// photo.
			Config.ValidateBasePhotoId();
		}
		protected override List<Photo> Photos=> Seq.Photos;
		protected override string PhotoId=> Config.BasePhotoId;
		protected override void SetPhoto(Photo photo)
		{
			// A null photo clears both BasePhotoId and RemoteMcId to empty strings rather than
			// null.
			Config.BasePhotoId=photo?.Id??"";
			Config.RemoteMcId=photo?.RemoteMcId??"";
		}
		public override void RefreshPhotos(bool force)
		{
			Seq.RefreshPhotos(force);
		}
		public override Bitmap RefreshImage()
		{
			// Shows the base image, not the test image, from the shared seq.
			return Seq.RefreshBaseImage();
		}
		public override string Message=> ResStr(1);
		static string ResStr(int no)=> ViewerPlugin.ResStr.Get(nameof(BaseHistoryPage),no);

		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components=null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing)
		{
			// Designer components are released only when disposing explicitly.
			if (disposing&&(components!=null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region コンポーネント デザイナーで生成されたコード

		/// <summary> 
		/// デザイナー サポートに必要なメソッドです。このメソッドの内容を 
		/// コード エディターで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components=new System.ComponentModel.Container();
			this.AutoScaleMode=System.Windows.Forms.AutoScaleMode.Font;
		}

		#endregion
	}
}
