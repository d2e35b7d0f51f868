/*
 * Edits one image AI alarm config and keeps the bitmaps its pages show. It caches a first-photo
 * image and a set of thumbnails cropped to the config's area rectangle, each tagged with a key
 * string. The thumbnails are rebuilt only when that key changes, and Clear disposes both caches.
 * Saving goes through the base class, and then AI learning is started for the saved config id.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV;
using EvlaTix.RemoteCameraPlugin.Commons;
using EvlaTix.ViewerPluginBase;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.RemoteCameraPlugin.AiAlarms
{
	using UI=global::Ralvero.Common.UI;

	internal class AiAlarmEditSeq:ConfigEditSeqBase
	{
		public Bitmap FirstImage { get; private set; }
		private string FirstImageKey { get; set; } = "";

		public AiAlarmEditSeq()
		{
		}
		/// <summary>
		/// Hides the base Config and casts it to ImageAiAlarmConfig, so it yields null if the base
		/// holds another config type.
		/// </summary>
		public new ImageAiAlarmConfig Config
		{
			get { return base.Config as ImageAiAlarmConfig; }
			set { base.Config=value; }
		}
		protected override IImageJudgeConfig CreateConfig()
		{
			return new ImageAiAlarmConfig();
		}
		public override Tool Tool=> null;
		protected override void UpdateConfigs(IImageJudgeConfig config)
		{
			var p=new UpdateImageAiAlarmConfigArgs();
			p.Configs=new List<ImageAiAlarmConfig> { config as ImageAiAlarmConfig };
			Program.Viewer.Service.UpdateImageAiAlarmConfigs(p);
		}
		protected override void Clear()
		{
			base.Clear();
			// Disposes the cached first image before nulling it, so the bitmap is not leaked when
			// the edit is cleared.
			FirstImage.DisposeAfter(() => FirstImage=null);
			FirstImageKey="";
			SmallImages.Values.ToList().ClearAndDispose();
			SmallImagesKey="";
		}
		public Dictionary<string, Bitmap> SmallImages { get; private set; } = new Dictionary<string, Bitmap>();
		private string SmallImagesKey { get; set; } = "";
		public override void SelectTool(IWin32Window owner)
		{
		}
		public Bitmap RefreshImage()
		{
			// Uses the first photo id, or null when there is none; the cache is replaced only when
			// the base overload reports a change through f.
			var (f,image,key)=RefreshImage(Config.PhotoIds.FirstOrDefault(),FirstImage,FirstImageKey);
			if (f)
			{
				FirstImage.DisposeAfter(()=> FirstImage=image);
				FirstImageKey=key;
			}
			return image;
		}
		public Bitmap GetImage(string photoId)
		{
			// Passes no cached image and an empty key, so nothing is reused or stored here;
			// ResetSizeAttenuation disposes what it gets back.
			var (f,image,key)=RefreshImage(photoId,null,"");
			return image;
		}
		public override List<(Type page, string name)> GetPages()
		{
			return new List<(Type page, string name)>
			{
				(typeof(TargetPage),ResStr(1)),
				(typeof(HistoryPage),ResStr(2)),
				(typeof(AreaRectPage),ResStr(3)),
				(typeof(GroupingPage),ResStr(4)),
				(typeof(ParamPage),ResStr(5)),
			};
		}
		protected override void Save()
		{
			base.Save();
			// Learning starts only after the base save has run for this config id.
			Program.Viewer.Service.StartImageAiLearning(Config.Id);
		}
		public void RefreshSmallImages()
		{
			// The thumbnails are cropped to the area rectangle, so a changed rectangle, compared
			// by its string form, disposes and drops every cached thumbnail.
			var key=Config.AreaRect.ToString();
			if (key!=SmallImagesKey)
			{
				SmallImages.Values.ToList().ClearAndDispose();
				SmallImages.Clear();
				SmallImagesKey=key;
			}
			Skin.Progress(ResStr(6),() =>
			{
				// Only photos without a thumbnail yet are fetched, in limited parallel, under a
				// progress display.
				Config.PhotoIds.Where(id => SmallImages.ContainsKey(id).Not()).ToList().AsLimitedParallel().ForAll(id =>
				{
					var p=new GetPhotoFileArgs();
					p.McId=Config.McId;
					p.PhotoId=id;
					p.IsDriveRecorder=false;
					p.IsPreview=false;
					var result=Program.Viewer.Service.GetPhotoFile(p);
					// A missing photo becomes a 10x10 blank bitmap, so every id still gets an
					// entry.
					var image=result.Exist?result.Bytes.ToBitmap():new Bitmap(10,10);
					// Each transform step disposes the bitmap it replaces.
					image=image.DisposeAfter(x => x.Resize(Config.AreaRect));
					image=image.DisposeAfter(x => x.ToSmallSize(new Size(250, 200)));
					// Parallel workers write to the shared dictionary, so writes are locked on it.
					lock (SmallImages)
					{
						SmallImages[id]=image;
					}
				});
			});
		}
		public void ResetSizeAttenuation()
		{
			if (Config.PhotoIds.IsNullOrEmpty())
			{
				return;
			}
			using (var image=GetImage(Config.PhotoIds.First()))
			{
				if (image==null)
				{
					return;
				}
				// Uses the larger side; for example, 1920x1080 gives 1920, which is over 1600 but
				// at most 3200, so SizeAttenuation becomes 4.
				var size=(image.Width, image.Height).Max();
				var before=Config.SizeAttenuation;
				Config.SizeAttenuation=size.Switch<int>()
				.Case(x => x<=800,1)
				.Case(x => x<=1600,2)
				.Case(x => x<=3200,4)
				.Default(8);
				Program.AddLog(this.Method(),new { Before=before, After=Config.SizeAttenuation }.GetDump());
			}
		}
		static string ResStr(int no)=> ViewerPlugin.ResStr.Get(nameof(AiAlarmEditSeq),no);
		public void ConfirmOkPhotoCountOver()
		{
			// Under 100 OK photos there is no prompt; at 100 or more, answering No cancels through
			// Program.ThrowCancel.
			if (Config.OkPhotoIds.Count<100)
			{
				return;
			}
			if (UI.MsgBox.Show(ResStr(7),Program.Name,UI.MsgBoxButtons.YesNo,MessageBoxIcon.Warning)==UI.MsgBoxButtons.No)
			{
				Program.ThrowCancel();
			}
		}
	}
}
